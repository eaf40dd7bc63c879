' Las dos pólizas de Alta_Polizas tienen dos conceptos cada una (COBRO y VENTA, HOJAS y PAGO); el grid de J24 da
' un renglón por póliza y cada exportación escribe cada póliza una sola vez.
Public Class Exportaciones
    Public Sub New()
        Preparar()
        Alta_Catalogo()
        Alta_Polizas()
    End Sub

    ' El TXT (P y M), el de Compaq (P y M1) y el de Lansato (una línea por movimiento): dos pólizas, cuatro movimientos.
    <Fact> Public Sub J24_Exportaciones_una_vez_por_poliza()
        Dim lineas As List(Of String()) = Nothing
        Con_Forma(Of frmCnt_ConsultarPolsRes)("mnuPolRes_Click", Sub(f) lineas = Reportes.Exportar(f, {"DI,1"}, Nothing, f.chkExpCom, f.chkExpInn))
        Assert.Equal({2, 2}, {lineas(0).Count(Function(l) l.StartsWith("P ")), lineas(1).Count(Function(l) l.StartsWith("P  "))})
        Assert.Equal({6, 6, 4}, lineas.Select(Function(l) l.Length))
        Assert.Equal(1, lineas(2).Count(Function(l) l.StartsWith("1|000001|31/01/2026||COBRO|")))
    End Sub

    ' Una póliza que nombra la factura 101, que RfcFgCaj tiene sin timbrar (UUID nulo): el de Compaq no lleva línea AM ni AD.
    <Fact> Public Sub J24_Compaq_factura_sin_timbrar()
        Dim lineas As List(Of String()) = Nothing
        Ejecutar(modstrBDRfc, "INSERT INTO RfcFgCaj (RfcFgCaj_Factura) VALUES (101)") : mCnxBdRfc = 1
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click", Sub(f) Poliza(f, "DI", "COBRO", "1101 0001|Factura 101|500|0", "4101 0001|COBRO||500"))
        Con_Forma(Of frmCnt_ConsultarPolsRes)("mnuPolRes_Click", Sub(f) lineas = Reportes.Exportar(f, {"DI,1"}, f.chkExpCom))
        Assert.Equal(3, lineas(0).Count(Function(l) l.StartsWith("P  ")))
        Assert.DoesNotContain(lineas(0), Function(l) l.StartsWith("AM ") OrElse l.StartsWith("AD "))
    End Sub

    ' El grid de J24 da un renglón por póliza con sus cargos y abonos completos: ninguna póliza cuadrada sale descuadrada.
    <Fact> Public Sub J24_Un_renglon_por_poliza()
        Dim strReg = "", intDif = -1
        Con_Forma(Of frmCnt_ConsultarPolsRes)("mnuPolRes_Click",
            Sub(f)
                strReg = f.lblReg.Text
                f.chkPolDif.Checked = True
                intDif = CType(Campo(f, "davPol"), DataView).Count
            End Sub)
        Assert.Equal("2", strReg) : Assert.Equal(0, intDif)
    End Sub
End Class
