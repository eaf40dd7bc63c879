' Captura, consulta, reportes y modificación de pólizas, importación de pólizas y pólizas prototipo.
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

    ' J07 y J47: el encabezado de la prototipo 001 (tipo DI) y sus tres renglones, grabados.
    Private Sub Alta_Prototipo()
        Con_Forma(Of frmCnt_AltaPolPro)("mnuAltaPolProt_Click",
            Sub(f)
                f.txtPol.Text = "001" : f.txtTipPol.Text = "DI" : f.txtDesc.Text = "VENTA DE CONTADO" : Boton(f, 8)
            End Sub)
        Con_Forma(Of frmCnt_PolizaPrototipo)("mnuManPolPro_Click",
            Sub(f)
                f.txtPol.Text = "001"
                Assert.Equal("VENTA DE CONTADO", f.lblNomPol.Text)
                For Each r In {"1101 0001|COBRO|1160|", "4101 0001|VENTA||1000", "5101 0002|AJUSTE||160"}
                    Dim c = r.Split("|"c)
                    f.txtCc1.Text = c(0).Substring(0, 4) : f.txtCc2.Text = c(0).Substring(5) : Tecla(f, f.txtCc3, Keys.Enter)
                    f.txtConc.Text = c(1) : f.txtDebe.Text = c(2) : Tecla(f, f.txtDebe, Keys.Enter)
                    If c(2) = "" Then f.txtHaber.Text = c(3) : Tecla(f, f.txtHaber, Keys.Enter)
                Next
                Boton(f, 32)
            End Sub)
    End Sub

    Private Function Renglones(ByVal strClave As String) As String()
        Return Consultar(bd, "SELECT CONCAT(TRIM(CntCdx_Cta),'|',CntCdx_Deb,'|',CntCdx_Hab) FROM CntCdx WHERE CntCdx_Clave='" & strClave & "' ORDER BY CntCdx_Con").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray
    End Function

    ' Un archivo de pólizas para importar: "P" fecha y tipo; "M" cuenta, cargo, abono y concepto en sus columnas.
    Private Function Archivo(ByVal ParamArray lineas() As String) As String
        Dim strTxt = IO.Path.Combine(IO.Path.GetTempPath(), "polizas9.txt")
        IO.File.WriteAllLines(strTxt, lineas.Select(Function(l)
                                                        Dim c = l.Split("|"c)
                                                        If c(0) = "P" Then Return "P " & c(1) & " " & c(2)
                                                        Return "M " & c(1).PadRight(19) & " " & c(2).PadLeft(15) & " " & c(3).PadLeft(15) & " " & Space(8) & " " & c(4)
                                                    End Function))
        IO.Directory.CreateDirectory(Mid(CurDir(), 1, 2) & "\SierraDocs\Contabilidad")   ' la carpeta de documentos de la instalación
        Return strTxt
    End Function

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


    ' J44: la póliza tomada de la consulta; dos renglones cambiados (doble clic, Modificar), uno añadido; grabada de nuevo e impresa.
    <Fact> Public Sub J44_Modificar_poliza()
        Alta_Poliza()
        Dim strDesc As String = ""
        Dim rpt = Reporte()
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
                Boton(f, 30)
            End Sub)
        Assert.Equal("VENTA Y PAPELERIA", strDesc)
        Assert.Equal({"0.00", "1000.00", "300.00", "50.00"}, Columna(rpt(), "aDeb").OrderBy(Function(x) x))
        Assert.Equal({"1101 0001|COBRO|1000.00|0.00", "5101 0001|HOJAS|300.00|0.00", "4101 0001|VENTA|0.00|1350.00", "5101 0002|REDONDEO|50.00|0.00"},
                     Consultar(bd, "SELECT CONCAT(TRIM(CntCdx_Cta),'|',CntCdx_Des,'|',CntCdx_Deb,'|',CntCdx_Hab) FROM CntCdx WHERE CntCdx_Clave='DI01000001' ORDER BY CntCdx_Con").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
        Assert.Equal("VENTA Y PAPELERIA", Valor(bd, "SELECT CntPol_DescPol FROM CntPol"))
    End Sub


    ' J01f: un archivo con dos pólizas se valida y las registra con su folio; el archivo se borra.
    <Fact> Public Sub J01f_Importar_polizas()
        Dim strTxt = Archivo("P|15012026|DI", "M|1101 0001|500.00|0|COBRO", "M|4101 0001|0|500.00|VENTA",
                             "P|20012026|DI", "M|5101 0001|80.00|0|HOJAS", "M|1102 0001|0|80.00|PAGO")
        Importar_Polizas(strTxt)
        Assert.Contains(Mensajes, Function(m) m.StartsWith("Desea registrar las pólizas que contiene el archivo") AndAlso m.Contains("Total: 2 Pólizas y 4 Movimientos"))
        Assert.Contains("Fueron registradas 2 pólizas.", Mensajes)
        Assert.Equal("DI01000001|2026-01-15|DI01000002|2026-01-20", Valor(bd, "SELECT GROUP_CONCAT(CONCAT(CntPol_Clave,'|',DATE(CntPol_Fec)) ORDER BY CntPol_Clave SEPARATOR '|') FROM CntPol"))
        Assert.Equal({"1101 0001|500.00|0.00", "4101 0001|0.00|500.00"}, Renglones("DI01000001"))
        Assert.Equal({"5101 0001|80.00|0.00", "1102 0001|0.00|80.00"}, Renglones("DI01000002"))
        Assert.False(IO.File.Exists(strTxt))
    End Sub


    ' J47: la prototipo hecha con sus renglones; un renglón cambiado y otro borrado; grabada e impresa.
    <Fact> Public Sub J47_Poliza_prototipo()
        Alta_Prototipo()
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_PolizaPrototipo)("mnuManPolPro_Click",
            Sub(f)
                f.txtPol.Text = "001"
                Assert.Equal("3", f.lblReg.Text)
                f.grdCdx.CurrentRowIndex = 2 : Llamar(f, "grdCdx_DoubleClick")
                Assert.Equal("AJUSTE", f.txtConc.Text)
                Boton(f, 22)
                f.grdCdx.CurrentRowIndex = 0 : Llamar(f, "grdCdx_DoubleClick")
                f.txtDebe.Text = "1000" : Llamar(f, "btnModificar_Click")
                Assert.Equal({"1,000.00", "1,000.00"}, {f.lblDebe.Text, f.lblHaber.Text})
                Boton(f, 30)
                Boton(f, 32)
            End Sub)
        Assert.Equal("cyrPolizaPrototipo", rpt().GetType.Name)
        Assert.Equal({"1101 0001", "4101 0001"}, Columna(rpt(), "aCta"))
        Assert.Equal({"1101 0001|CAJA GENERAL|COBRO|1000.00|0.00|0", "4101 0001|MOSTRADOR|VENTA|0.00|1000.00|1"},
                     Consultar(bd, "SELECT CONCAT(TRIM(aCta),'|',aNom,'|',aDes,'|',aDeb,'|',aHab,'|',aCA) FROM vwPro WHERE aPol='001'").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Sub


    ' J47: la localización y el tipo de activo de un renglón se toman de los activos fijos (BDACT) con su menú contextual;
    ' los tipos son los de la localización escrita, y cerrar sin elegir deja el campo como estaba.
    <Fact> Public Sub J47_Localizacion_y_tipo_de_activo()
        Ejecutar(modstrBDAct, "INSERT INTO ActAct (ActAct_Cve, ActAct_Nom, ActAct_Loc, ActAct_Tip) VALUES ('A1', 'ESCRITORIO', '001', '010'), ('A2', 'CAMIONETA', '002', '020')")
        Con_Forma(Of frmCnt_PolizaPrototipo)("mnuManPolPro_Click",
            Sub(f)
                Dim listas As New List(Of String)
                Dialogo(Of frmCnt_ConsultaActivos)(f, "mnuConLocal_Click", Sub(c)
                                                                              listas.Add(c.lblReg.Text) : c.txtCve.Text = "002" : listas.Add(c.lblReg.Text) : Boton(c, 4)
                                                                          End Sub)
                Assert.Equal("002", f.txtLoc.Text)
                Dialogo(Of frmCnt_ConsultaActivos)(f, "mnuConTipAct_Click", Sub(c)
                                                                               listas.Add(c.lblReg.Text) : Llamar(c, "grdAct_DoubleClick")
                                                                           End Sub)
                Assert.Equal("020", f.txtTip.Text)
                Dialogo(Of frmCnt_ConsultaActivos)(f, "mnuConTipAct_Click", Sub(c) c.txtCve.Text = "9")
                Assert.Equal({"2", "1", "1"}, listas)
                Assert.Equal({"002", "020"}, {f.txtLoc.Text, f.txtTip.Text})
            End Sub)
    End Sub


    ' J01g: la captura carga los renglones de la prototipo en una póliza nueva y la graba.
    <Fact> Public Sub J01g_Poliza_desde_prototipo()
        Alta_Prototipo()
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                Al_Manejar(Of frmCnt_ConsultaPolPro)(Sub(c) Boton(c, 4))
                Llamar(f, "mncPolPro_Click")
                Assert.Equal({"DI", "3", "1,160.00", "1,160.00"}, {f.txtTip.Text, f.lblReg.Text, f.lblDebe.Text, f.lblHaber.Text})
                f.txtConcPol.Text = "VENTA DEL DIA"
                Boton(f, 22)
            End Sub)
        Assert.Equal("VENTA DEL DIA", Valor(bd, "SELECT CntPol_DescPol FROM CntPol WHERE CntPol_Clave='DI01000001'"))
        Assert.Equal({"1101 0001|1160.00|0.00", "4101 0001|0.00|1000.00", "5101 0002|0.00|160.00"}, Renglones("DI01000001"))
    End Sub


    ' Una póliza descuadrada no se graba: la captura y la modificación lo dicen con su mensaje.
    <Fact> Public Sub Poliza_descuadrada_no_se_graba()
        Alta_Poliza()
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f) Poliza(f, "DI", "DESCUADRADA", "1101 0001|COBRO|100|0", "4101 0001|VENTA||90"))
        Con_Forma(Of frmCnt_ManModPol)("mniModPol_Click",
            Sub(f)
                Al_Manejar(Of frmCnt_ConsultaPol)(Sub(c) Boton(c, 4))
                Boton(f, 2)
                f.grdCdx.CurrentRowIndex = 0 : Llamar(f, "grdCdx_DoubleClick")
                f.txtDebe.Text = "999" : Llamar(f, "btnModificar_Click")
                Boton(f, 32)
            End Sub)
        Assert.Equal(2, Mensajes.Where(Function(m) m = "La póliza está descuadrada" & vbCr & "Debe cuadrarla para registrarla. ").Count)
        Assert.Equal("DI01000001", Valor(bd, "SELECT GROUP_CONCAT(CntPol_Clave) FROM CntPol"))
        Assert.Equal({"1101 0001|1000.00|0.00", "5101 0001|250.00|0.00", "4101 0001|0.00|1250.00"}, Renglones("DI01000001"))
    End Sub


    ' Una cuenta que no existe o de mayor se rechaza con el mensaje de cada forma; el archivo que la trae no se registra.
    <Fact> Public Sub Cuenta_inexistente_se_rechaza()
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                f.txtTip.Text = "DI"
                f.txtCc1.Text = "1101" : f.txtCc2.Text = "9999"
                Assert.Equal("", f.txtCc2.Text)
                Tecla(f, f.txtCc2, Keys.Enter)
            End Sub)
        Alta_Prototipo()
        Con_Forma(Of frmCnt_PolizaPrototipo)("mnuManPolPro_Click",
            Sub(f)
                f.txtPol.Text = "001"
                f.txtCc1.Text = "5101" : f.txtCc2.Text = "0009"
                Assert.False(f.txtConc.Enabled)
            End Sub)
        Importar_Polizas(Archivo("P|15012026|DI", "M|1101 0009|500.00|0|COBRO", "M|4101 0001|0|500.00|VENTA"))
        Assert.Equal({"No existe la cuenta contable 1101 9999", "No se permiten movimientos a nivel cuenta de mayor. " & vbCr & "La cuenta 1101 CAJA" & vbCr & "es una cuenta de mayor. ", "No existe la cuenta contable 5101 0009"},
                     Mensajes.Take(3))
        Assert.Contains("Las pólizas del archivo seleccionado no fueron registradas." & vbCr & "El archivo contiene 1 registros con error.", Mensajes)
        Assert.Equal("0", Valor(bd, "SELECT COUNT(*) FROM CntPol"))
    End Sub


    ' En la captura, el renglón al que se da doble clic es el que se cambia (Modificar) o se borra (Borrar);
    ' un importe que no es número, como un «-» solo, se rechaza con su mensaje.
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
                f.txtHaber.Text = "-" : Llamar(f, "btnModificar_Click")
                Assert.Contains("Importe inválido. ", Mensajes)
                f.txtHaber.Text = "100"
                f.txtConc.Text = "PAGO EN CAJA" : Llamar(f, "btnModificar_Click")
                Boton(f, 22)
            End Sub)
        Assert.Equal({"5101 0001|HOJAS|100.00|0.00", "1101 0001|PAGO EN CAJA|0.00|100.00"},
                     Consultar(bd, "SELECT CONCAT(TRIM(CntCdx_Cta),'|',TRIM(CntCdx_Des),'|',CntCdx_Deb,'|',CntCdx_Hab) FROM CntCdx ORDER BY CntCdx_Con").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Sub

    ' Con la opción 25 de modVecCnt el archivo se registra con la otra variante: cada renglón con sus dos importes.
    <Fact> Public Sub Importar_polizas_con_importes_por_renglon()
        Mid(modVecCnt, 25, 1) = "1"
        Importar_Polizas(Archivo("P|15012026|DI", "M|1101 0001|500.00|0|COBRO", "M|4101 0001|0|500.00|VENTA"))
        Assert.Contains("Fueron registradas 1 pólizas.", Mensajes)
        Assert.Equal({"1101 0001|500.00|0.00", "4101 0001|0.00|500.00"}, Renglones("DI01000001"))
    End Sub
End Class
