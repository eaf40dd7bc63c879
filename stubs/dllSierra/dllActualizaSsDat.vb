' Stand-in for the maker's dllActualizaSsDat.dll (puts the licence file ss.dat in place). Installs no ss.dat.
Namespace dllActualizaSsDat
    Public Class claActSsDat
        Public Sub Instalar_SsDat()
        End Sub
    End Class
End Namespace
