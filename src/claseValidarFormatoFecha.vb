Option Strict Off
Option Explicit On

Namespace TeldeLio
Public Class claseValidarFormatoFecha

    Public bolAutorizaFecha As Boolean

    ''' <summary>
    ''' The program writes dates as ToShortDateString into lists and SQL text, so the machine's
    ''' short date format must be dd/MM/yyyy (day, month, 4-digit year).
    ''' </summary>
    Public Sub ValidaFormatoFecha()

        bolAutorizaFecha = (System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy")
        If Not bolAutorizaFecha And mMet = 0 Then
            MessageBox.Show("El formato de fecha corta de su computadora debe ser dd/MM/yyyy." & Chr(13) & _
                "Corríjalo en la configuración regional y vuelva a entrar.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

End Class
End Namespace
