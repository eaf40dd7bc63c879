Option Strict Off
Option Explicit On

Namespace TeldeLio
''' <summary>
''' Licence of use. No licence record exists here and none is made: Leer_servidor finds no server
''' registration and Autoriza_Licencia always refuses.
''' </summary>
Public Class claseLicenciamiento

    Public ClaveLicencia As String
    Public NombreFiscal As String
    Public Codigo As String
    Public Sistema As Integer
    Public bolAutorizaLicencia As Boolean

    ''' <summary>
    ''' Would fill modSvrSql, modPswSql, modNomSvrSql, modAccBD and modSa from the licence's server
    ''' record. There is none, so the globals keep their values.
    ''' </summary>
    Public Sub Leer_servidor()

    End Sub

    Public Sub Autoriza_Licencia()

        bolAutorizaLicencia = False
        If mMet = 0 Then
            MessageBox.Show("Licencia no autorizada." & Chr(13) & "Comuniquese a Contoso...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

End Class
End Namespace
