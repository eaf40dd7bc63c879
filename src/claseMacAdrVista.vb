Option Strict Off
Option Explicit On

Namespace TeldeLio
Public Class claseMacAdrVista

    ''' <summary>
    ''' Same as claseMacAdr.Licencia_MacAdr for Windows Vista and later: no PC licence.
    ''' </summary>
    Public Sub Licencia_MacAdrVista()

        For intI As Integer = 1 To 10
            modLicMacAdr(intI) = ""
        Next

    End Sub

End Class
End Namespace
