' Captura, consulta, reportes y modificación de pólizas, importación de pólizas y pólizas prototipo (issues 9 y 10).
Public Class Polizas
    Private ReadOnly bd As String

    Public Sub New()
        Preparar()
        modCnx = "0"
        bd = modstrBDCnt
        Alta_Catalogo()
        Con_Forma(Of frmCnt_AltaTipo)("mnuAltTipPol_Click",
            Sub(f)
                f.txtTip.Text = "DI" : f.txtDesc.Text = "DIARIO" : f.cmbTipSat.SelectedIndex = 2 : f.cmbTraSat.SelectedIndex = 3 : Boton(f, 4)
            End Sub)
    End Sub

    ' Una póliza de tres renglones: venta de contado y papelería pagada en caja.
    Private Sub Alta_Poliza()
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f) Poliza(f, "DI", "VENTA Y PAPELERIA", "1101 0001|COBRO|1000|0", "5101 0001|HOJAS|250|0", "4101 0001|VENTA||1250"))
    End Sub

    ' J01: la póliza cuadrada se graba con el folio del tipo y del mes, su encabezado y sus renglones.
    <Fact> Public Sub J01_Alta_de_poliza()
        Alta_Poliza()
        Assert.Equal("DI|01|000001|VENTA Y PAPELERIA|CNT", Valor(bd, "SELECT CONCAT(CntPol_Tip,'|',CntPol_Mes,'|',CntPol_Fol,'|',CntPol_DescPol,'|',CntPol_Erp) FROM CntPol WHERE CntPol_Clave='DI01000001'"))
        Assert.Equal({"1101 0001|CAJA GENERAL|COBRO|1000.00|0.00", "5101 0001|PAPELERIA|HOJAS|250.00|0.00", "4101 0001|MOSTRADOR|VENTA|0.00|1250.00"},
                     Consultar(bd, "SELECT CONCAT(TRIM(CntCdx_Cta),'|',CntCdx_Nom,'|',CntCdx_Des,'|',CntCdx_Deb,'|',CntCdx_Hab) FROM CntCdx WHERE CntCdx_Clave='DI01000001' ORDER BY CntCdx_Con").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
        Assert.Equal("1", Valor(bd, "SELECT CntTipPol_Folio01 FROM CntTipPol WHERE CntTipPol_Clave='DI'"))
    End Sub

    ' J22: la póliza se encuentra en la consulta de pólizas y se imprime con sus renglones.
    <Fact> Public Sub J22_Consulta_de_poliza()
        Alta_Poliza()
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_ConsultaPol)("mnuPolUna_Click",
            Sub(f)
                Assert.Equal("1", f.lblReg.Text)
                Boton(f, 6)
            End Sub)
        Assert.Equal("cyrPoliza", rpt().GetType.Name)
        Assert.Equal({"1101 0001", "5101 0001", "4101 0001"}, Columna(rpt(), "aCta"))
        Assert.Equal({"1000.00", "250.00", "0.00"}, Columna(rpt(), "aDeb"))
    End Sub

    ' J15: el diario general del mes lista los renglones de la póliza.
    <Fact> Public Sub J15_Diario_general()
        Alta_Poliza()
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_DiarioGrl)("mnuRepDiaGrl_Click", Sub(f) Boton(f, 4))
        Assert.Equal("cyrDiaGrl", rpt().GetType.Name)
        Assert.Equal({"1101 0001", "4101 0001", "5101 0001"}, Columna(rpt(), "aCta").OrderBy(Function(x) x))
    End Sub

    ' J17: la balanza de comprobación del mes lleva los cargos y abonos de la póliza.
    <Fact> Public Sub J17_Balanza_de_comprobacion()
        Alta_Poliza()
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_BalCom)("mnuRepBalCom_Click", Sub(f) Boton(f, 4))
        Assert.Equal("cyrBalCom", rpt().GetType.Name)
        Assert.Equal({"1101|1000.00|0.00", "1102|0.00|0.00", "3101|0.00|0.00", "4101|0.00|1250.00", "5101|250.00|0.00"},
                     rpt().Datos.Rows.Cast(Of DataRow).Select(Function(r) r("aCta").ToString.Trim & "|" & r("aDeb2").ToString & "|" & r("aHab2").ToString))
    End Sub

    ' J44: la póliza tomada de la consulta; dos renglones cambiados (doble clic, Modificar), uno añadido; grabada de nuevo.
    <Fact> Public Sub J44_Modificar_poliza()
        Alta_Poliza()
        Dim strDesc As String = ""
        Con_Forma(Of frmCnt_ManModPol)("mniModPol_Click",
            Sub(f)
                Al_Manejar(Of frmCnt_ConsultaPol)(Sub(c)
                                                      c.grdPol.CurrentRowIndex = 0 : Boton(c, 4)
                                                  End Sub)
                Boton(f, 2)
                strDesc = f.txtConcPol.Text
                f.grdCdx.CurrentRowIndex = 1 : Llamar(f, "grdCdx_DoubleClick")
                Assert.Equal("HOJAS", f.txtConc.Text)
                f.txtDebe.Text = "300" : Llamar(f, "btnModificar_Click")
                f.txtCc1.Text = "5101" : f.txtCc2.Text = "0002" : Tecla(f, f.txtCc3, Keys.Enter)
                f.txtConc.Text = "REDONDEO" : f.txtDebe.Text = "50" : Tecla(f, f.txtDebe, Keys.Enter)
                f.grdCdx.CurrentRowIndex = 2 : Llamar(f, "grdCdx_DoubleClick")
                Assert.Equal("VENTA", f.txtConc.Text)
                f.txtHaber.Text = "1350" : Llamar(f, "btnModificar_Click")
                Boton(f, 32)
            End Sub)
        Assert.Equal("VENTA Y PAPELERIA", strDesc)
        Assert.Equal({"1101 0001|COBRO|1000.00|0.00", "5101 0001|HOJAS|300.00|0.00", "4101 0001|VENTA|0.00|1350.00", "5101 0002|REDONDEO|50.00|0.00"},
                     Consultar(bd, "SELECT CONCAT(TRIM(CntCdx_Cta),'|',CntCdx_Des,'|',CntCdx_Deb,'|',CntCdx_Hab) FROM CntCdx WHERE CntCdx_Clave='DI01000001' ORDER BY CntCdx_Con").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
        Assert.Equal("VENTA Y PAPELERIA", Valor(bd, "SELECT CntPol_DescPol FROM CntPol"))
    End Sub

    ' En la captura, el renglón al que se da doble clic es el que se cambia (Modificar) o se borra (Borrar).
    <Fact> Public Sub Captura_cambia_y_borra_el_renglon_elegido()
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                f.txtTip.Text = "DI" : f.txtConcPol.Text = "GASTOS"
                For Each r In {"5101 0001|HOJAS|100", "5101 0002|REDONDEO|5", "1101 0001|PAGO|"}
                    Dim c = r.Split("|"c)
                    f.txtCc1.Text = c(0).Substring(0, 4) : f.txtCc2.Text = c(0).Substring(5) : Tecla(f, f.txtCc3, Keys.Enter)
                    f.txtConc.Text = c(1) : f.txtDebe.Text = c(2) : Tecla(f, f.txtDebe, Keys.Enter)
                    If c(2) = "" Then f.txtHaber.Text = "100" : Tecla(f, f.txtHaber, Keys.Enter)
                Next
                f.grdCdx.CurrentRowIndex = 1 : Llamar(f, "grdCdx_DoubleClick")
                Assert.Equal("REDONDEO", f.txtConc.Text)
                Llamar(f, "btnBorrar_Click")
                f.grdCdx.CurrentRowIndex = 1 : Llamar(f, "grdCdx_DoubleClick")
                Assert.Equal("PAGO", f.txtConc.Text)
                f.txtConc.Text = "PAGO EN CAJA" : Llamar(f, "btnModificar_Click")
                Boton(f, 22)
            End Sub)
        Assert.Equal({"5101 0001|HOJAS|100.00|0.00", "1101 0001|PAGO EN CAJA|0.00|100.00"},
                     Consultar(bd, "SELECT CONCAT(TRIM(CntCdx_Cta),'|',TRIM(CntCdx_Des),'|',CntCdx_Deb,'|',CntCdx_Hab) FROM CntCdx ORDER BY CntCdx_Con").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Sub
End Class
