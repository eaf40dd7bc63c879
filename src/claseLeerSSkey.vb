Option Strict Off
Option Explicit On

Namespace TeldeLio
Public Class claseLeerSSkey

    ''' <summary>
    ''' Reads no key: the security-system key is read (and refused) by the caller's
    ''' Leer_Licencia_SSkey, and no key is made here.
    ''' </summary>
    Public Sub LeerSSkey()

    End Sub

End Class
End Namespace
