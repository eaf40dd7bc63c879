Namespace TeldeLio
Partial Public Class frmCnt_AccesoSierra
    Dim claExhibeLogo As New claseExhibeLogo

    Private Sub frmCnt_AccesoSierra_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' modPassword is set False here and nothing in this form sets it True, so a caller sees a
        ' refused access whichever way the form closes.
        modPassword = False
        lblEmpresa.Text = modNombreEmpresa
        txtClave.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Aceptar
                Validar_Acceso()
            Case 3 'Salir
                ' Unlike the normal sign-in, Exit does not touch modPassword, which is already
                ' False from load.
                Me.Close()
        End Select
    End Sub

    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        ' Enter in the password box runs the same refusal as Accept.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Validar_Acceso()
        End If
    End Sub

    ''' <summary>
    ''' The maker's support access is authorised by the licence (ss.dat), which is not decoded
    ''' here: every sign-in is refused and modPassword stays False.
    ''' </summary>
    Private Sub Validar_Acceso()
        ' Neither the key nor the password is read before refusing. The password box is cleared
        ' and the form closes after the message.
        Beep()
        modPassword = False
        txtPassword.Text = ""
        MessageBox.Show("Acceso no autorizado." & Chr(13) & "Comuniquese a Contoso...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Me.Close()
    End Sub

End Class
End Namespace
