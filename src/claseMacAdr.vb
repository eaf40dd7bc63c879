Option Strict Off
Option Explicit On

Namespace TeldeLio
Public Class claseMacAdr

    ''' <summary>
    ''' No PC licence is derived from the adapters, so slots 1 to 10 of modLicMacAdr are left
    ''' empty.
    ''' </summary>
    Public Sub Licencia_MacAdr()

        For intI As Integer = 1 To 10
            modLicMacAdr(intI) = ""
        Next

    End Sub

End Class
End Namespace
