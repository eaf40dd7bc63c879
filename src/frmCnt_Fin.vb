Namespace TeldeLio
Partial Public Class frmCnt_Fin
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Shows the signed-in user's name and the running assembly's version, then starts the
    ''' countdown that closes the form.
    ''' </summary>
    Private Sub frmCnt_Fin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicSierra.Image = claExhibeLogo.clase_imgSierra
        lblSistema.Text = "Gracias por utilizar el Sistema de Contabilidad"
        lblDatos.Text = modNombreUsuarioAcceso
        lblVer.Text = "Versión " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
        ' Timer1_Tick closes the form on the first tick.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' The form closes itself after Timer1.Interval, or at a click.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Turned off before closing so no second tick runs during the close.
        Timer1.Enabled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' A click on the form, the picture or the title label closes it early. The timer is stopped
    ''' first so it does not fire afterwards.
    ''' </summary>
    Private Sub Cerrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click, PicSierra.Click, lblSistema.Click
        Timer1.Enabled = False
        Me.Close()
    End Sub

End Class
End Namespace
