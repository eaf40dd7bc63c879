Namespace TeldeLio
' frmCnt_CatMaySub2's account list, filters and print, for the catalogue of accounts "a cuatro niveles".
Public Class frmCnt_CatMaySub3
    Inherits frmCnt_CatMaySub2

    Public Sub New()
        MyBase.New()
        strNombre = "a cuatro niveles"
        strNiveles = "4, 9, 14, 19"
        intRep = 4
        Me.Name = "frmCnt_CatMaySub3"
        Me.Text = "Contabilidad - Catálogo de cuentas a cuatro niveles"
    End Sub
End Class
End Namespace
