Option Strict Off
Option Explicit On

Namespace TeldeLio
Public Class EncDecMD5

    ''' <summary>
    ''' Decodes nothing: every caller reads the licence files inside a Try, so the exception is
    ''' their refusal (licence not found / ss.dat not found).
    ''' </summary>
    Public Function DecryptPassword(ByVal strTexto As String) As String

        Throw New System.Security.Cryptography.CryptographicException("Licencia no válida.")

    End Function

End Class
End Namespace
