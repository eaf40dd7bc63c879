Namespace TeldeLio
' frmCnt_CatMaySub2's account list, filters and print, for the catalogue of accounts "de mayor y subcuentas".
Public Class frmCnt_ConsultarSubCta
    Inherits frmCnt_CatMaySub2

    Public Sub New()
        MyBase.New()
        strNombre = "de mayor y subcuentas"
        strNiveles = "4, 9"
        intRep = 16
        Me.Name = "frmCnt_ConsultarSubCta"
        Me.Text = "Contabilidad - Catálogo de cuentas de mayor y subcuentas"
    End Sub
End Class
End Namespace
