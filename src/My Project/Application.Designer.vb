Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TeldeLio.frmCnt_MenuPrincipal
        End Sub

        ' When the main form closes itself in its Load (a refused licence check), Mono still sets its menu on the
        ' destroyed window and throws; the program has ended as on Windows.
        Protected Overrides Sub OnRun()
            Try
                MyBase.OnRun()
            Catch ex As NullReferenceException When System.Windows.Forms.Application.OpenForms.Count = 0
            End Try
        End Sub
    End Class
End Namespace
