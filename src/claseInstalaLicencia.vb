Option Strict Off
Option Explicit On

Namespace TeldeLio
Public Class claseInstalaLicencia

    ''' <summary>
    ''' Installs no licence.
    ''' </summary>
    Public Sub Instala_licencia()

    End Sub

End Class
End Namespace
