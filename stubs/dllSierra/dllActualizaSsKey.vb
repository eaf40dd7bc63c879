' Stand-in for the maker's dllActualizaSsKey.dll (authorises the security-system key). Makes and authorises no key.
Namespace dllActualizaSsKey
    Public Class claActSsKey
        Public Sub AutSsKey(ByVal strKey As String, ByVal strAccBD As String, ByVal strLicencia As String, ByVal strNomSvrSql As String)
        End Sub
    End Class
End Namespace
