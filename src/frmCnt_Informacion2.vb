Namespace TeldeLio
Partial Public Class frmCnt_Informacion2
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Shows the logo and a fixed text that explains the opening-balance policy and its conditions.
    ''' </summary>
    Private Sub frmCnt_Informacion2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        txtInformacion.Text = "La póliza de saldos iniciales se genera con los saldos finales de las cuentas en la Base de Datos del año pasado." & vbCrLf & vbCrLf & _
            "Antes de iniciar:" & vbCrLf & _
            "- Debe existir la Base de Datos del año pasado y tener conexión a ella." & vbCrLf & _
            "- Sólo se permite en conexión LOCAL o RED." & vbCrLf & _
            "- El saldo de las cuentas de orden del año pasado debe ser cero." & vbCrLf & vbCrLf & _
            "Si la póliza ya existe, al generarla de nuevo se reemplaza con los saldos actuales del año pasado."
        ' Leaves no text selected so the box does not open with its content highlighted.
        txtInformacion.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Button index 2 closes the form, and other indices do nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Salir
                Me.Close()
        End Select
    End Sub

End Class
End Namespace
