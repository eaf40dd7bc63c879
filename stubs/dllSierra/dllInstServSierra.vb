' Stand-in for the maker's dllInstServSierra.dll (installs the maker's Windows service). Installs nothing.
Namespace dllInstServSierra
    Public Class claInstServSierra
        Public Sub Instalar_ServicioSierra()
        End Sub
    End Class
End Namespace
