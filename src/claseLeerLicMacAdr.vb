Option Strict Off
Option Explicit On

Namespace TeldeLio
Public Class claseLeerLicMacAdr

    ''' <summary>
    ''' No PC licence is derived here. mLicPc gets this PC's network address (12 characters, or
    ''' zeros without an adapter), which the caller shows; it can never equal the 6-character
    ''' licence read from the SS key, so the PC check refuses.
    ''' </summary>
    Public Sub Leer_LicenciaMac()

        mLicPc = "000000000000"
        Try
            For Each nic As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                If nic.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback AndAlso nic.GetPhysicalAddress().ToString.Length = 12 Then
                    mLicPc = nic.GetPhysicalAddress().ToString
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
