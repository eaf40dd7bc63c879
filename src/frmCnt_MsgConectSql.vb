Namespace TeldeLio
Partial Public Class frmCnt_MsgConectSql

    ''' <summary>
    ''' Shows the form with the message, painted at once: the caller then blocks on the connection.
    ''' </summary>
    Public Shadows Sub Show(ByVal strMensaje As String)
        lblMensaje.Text = strMensaje
        MyBase.Show()
        Me.Refresh()
    End Sub

End Class
End Namespace
