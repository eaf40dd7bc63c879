Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TeldeLio.frmCnt_MenuPrincipal
        End Sub
    End Class
End Namespace
