Namespace TeldeLio
' frmCnt_CatMaySub2's account list, filters and print, for the catalogue of accounts "de mayor".
Public Class frmCnt_ConsultarMayores
    Inherits frmCnt_CatMaySub2

    Public Sub New()
        MyBase.New()
        strNombre = "de mayor"
        strNiveles = "4"
        intRep = 15
        Me.Name = "frmCnt_ConsultarMayores"
        Me.Text = "Contabilidad - Catálogo de cuentas de mayor"
    End Sub
End Class
End Namespace
