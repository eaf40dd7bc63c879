Namespace TeldeLio
Partial Public Class frmCnt_AcercaDe
    Dim claExhibeLogo As New claseExhibeLogo

    Private Sub frmCnt_AcercaDe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        ' Uses clase_imgSierra rather than the clase_imgLogo image the sign-in forms show.
        PicSierra.Image = claExhibeLogo.clase_imgSierra
        lblVer.Text = "Versión " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
        lblLicencia.Text = modClaveLicencia
        lblEmpresa.Text = modNombreEmpresa
        lblLicPc.Text = modLicPc
        lblServidor.Text = modNomSvr & " " & modSvrSql
        ' Shows the Acceso key and name, which a successful sign-in sets.
        lblUsuario.Text = modClaveUsuarioAcceso & " " & modNombreUsuarioAcceso
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Aceptar
                Me.Close()
        End Select
    End Sub

End Class
End Namespace
