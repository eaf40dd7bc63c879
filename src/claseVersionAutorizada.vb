Option Strict Off
Option Explicit On

Namespace TeldeLio
Public Class claseVersionAutorizada

    ''' <summary>
    ''' No authorised version is recorded here, so access is refused.
    ''' </summary>
    Public Sub Validar_VersionAut()

        modAccesoAutorizado = False
        If mMet = 0 Then
            MessageBox.Show("Esta versión del sistema no está autorizada." & Chr(13) & "Comuniquese a Contoso...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

End Class
End Namespace
