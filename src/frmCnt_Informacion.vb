Namespace TeldeLio
Partial Public Class frmCnt_Informacion
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Shows the logo and a fixed text that lists the conditions and steps of the year-end closing.
    ''' </summary>
    Private Sub frmCnt_Informacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' The text is built once from literals with vbCrLf line breaks. Blank lines separate its
        ' sections.
        txtInformacion.Text = "El cierre anual crea la Base de Datos del año siguiente y deja el sistema listo para trabajar con él." & vbCrLf & vbCrLf & _
            "Antes de iniciar:" & vbCrLf & _
            "- Haga un respaldo de la Base de Datos." & vbCrLf & _
            "- Ningún otro usuario debe estar conectado a la Base de Datos." & vbCrLf & _
            "- Sólo se permite en conexión LOCAL o RED." & vbCrLf & _
            "- El saldo de las cuentas de orden debe ser cero." & vbCrLf & _
            "- Se recomienda traspasar el saldo de Resultado del Ejercicio a Resultado de Ejercicios anteriores." & vbCrLf & vbCrLf & _
            "El proceso calcula los resultados del año, crea la Base de Datos del año nuevo a partir de la actual, " & _
            "borra en ella las pólizas del año cerrado y genera la póliza de apertura (PA) con los saldos iniciales." & vbCrLf & vbCrLf & _
            "Al terminar se cerrará la aplicación; al volver a entrar trabajará en el año nuevo." & vbCrLf & vbCrLf & _
            "Inicializar la Base de Datos borra todas las pólizas y la seguridad, e inicializa los folios."
        ' Clears any selection so the text is not shown highlighted when the box takes focus.
        txtInformacion.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Only the button at index 2 acts, and any other index falls through the Select with no
    ''' effect.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Salir
                Me.Close()
        End Select
    End Sub

End Class
End Namespace
