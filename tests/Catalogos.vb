Imports CrystalDecisions.CrystalReports.Engine

' Ayudas de las pruebas de catálogos, listados y parámetros.
Public Module AyudasCatalogos
    ' Corre el manejador del menú principal (que muestra la forma con ShowDialog).
    Public Sub Menu(ByVal strManejador As String)
        Using frmMenu As New frmCnt_MenuPrincipal
            Llamar(frmMenu, strManejador)
        End Using
    End Sub

    ' Abre la forma como su menú y la maneja fuera del reloj de Pruebas (así el reloj contesta los mensajes y
    ' diálogos que la acción abra); luego la cierra. Un fallo de la acción sale después de cerrar.
    Public Sub Con_Forma(Of T As Form)(ByVal strManejador As String, ByVal accion As Action(Of T))
        Dim falla = Al_Manejar(accion)
        Menu(strManejador)
        falla()
    End Sub

    Public Function Al_Manejar(Of T As Form)(ByVal accion As Action(Of T)) As Action
        Dim err As Exception = Nothing
        Al_Abrir(Of T)(Sub(f) f.BeginInvoke(New MethodInvoker(
            Sub()
                Try
                    accion(f)
                Catch ex As Exception
                    err = ex
                Finally
                    f.Close()
                End Try
            End Sub)))
        Return Sub()
                   If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
               End Sub
    End Function


    ' Corre el manejador de la forma f que abre el diálogo T y maneja el diálogo con la acción; un fallo sale después.
    Public Sub Dialogo(Of T As Form)(ByVal f As Form, ByVal strManejador As String, ByVal accion As Action(Of T))
        Dim falla = Al_Manejar(accion)
        Llamar(f, strManejador)
        falla()
    End Sub

    ' La primera columna de cada fila de una consulta.
    Public Function Filas(ByVal strBD As String, ByVal strSql As String) As String()
        Return Consultar(strBD, strSql).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray
    End Function

    ' El siguiente reporte que se abra: se guarda y se cierra el visor.
    Public Function Reporte() As Func(Of ReportDocument)
        Dim rpt As ReportDocument = Nothing
        Al_Abrir(Of frmCnt_ImpReportes)(Sub(f)
                                            rpt = CType(f.CrystalReportViewer1.ReportSource, ReportDocument)
                                            f.Close()
                                        End Sub)
        ' Un visor abierto sin ShowDialog se atiende en el siguiente Tick: se espera a lo más 10 s.
        Return Function()
                   Dim t0 = Now
                   Do While rpt Is Nothing AndAlso (Now - t0).TotalSeconds < 10
                       Application.DoEvents() : Threading.Thread.Sleep(20)
                   Loop
                   Return rpt
               End Function
    End Function

    ' Oprime una tecla en un control: corre su manejador KeyDown (el fallo sale con su propia pila).
    Public Sub Tecla(ByVal f As Form, ByVal ctl As Control, ByVal tecla As Keys)
        Llamar(f, ctl.Name & "_KeyDown", ctl, New KeyEventArgs(tecla))
    End Sub

    ' Da de alta una cuenta en la forma de cuentas contables como el usuario: niveles, Enter, código SAT, nombre, Grabar.
    Public Sub Cuenta(ByVal f As frmCnt_AltaCtaContab, ByVal strCta As String, ByVal strNom As String, Optional ByVal strCodAgr As String = "",
                      Optional ByVal intTip As Integer = 0, Optional ByVal intNat As Integer = 0)
        Dim niv = strCta.Split(" "c)
        Dim cajas = {f.txtCc1, f.txtCc2, f.txtCc3, f.txtCc4}
        For i = 0 To niv.Length - 1
            cajas(i).Text = niv(i)
        Next
        If niv(0).Length < 4 Then
            Tecla(f, f.txtCc1, Keys.Enter)
        ElseIf niv.Length < 4 Then
            Tecla(f, cajas(niv.Length), Keys.Enter)
        End If
        f.txtCodAgr.Text = strCodAgr : f.txtDesc.Text = strNom
        If niv(0).Length = 4 AndAlso niv.Length = 1 Then f.cmbTip.SelectedIndex = intTip : f.cmbNat.SelectedIndex = intNat
        Boton(f, 8)
    End Sub

    ' Los códigos SAT y el catálogo de cuentas de las pruebas, dados de alta con sus formas.
    Public Sub Alta_Catalogo()
        Con_Forma(Of frmCnt_AltaSatCat)("mnuCeCtaCnt_Click",
            Sub(f)
                For Each strCve In {"101.01", "102.01", "301.01", "401.01", "601.01"}
                    f.txtCve.Text = strCve : f.txtDesc.Text = "SAT " & strCve : Boton(f, 8)
                Next
            End Sub)
        Con_Forma(Of frmCnt_AltaCtaContab)("mnuAltaCtaContab_Click",
            Sub(f)
                Cuenta(f, "1", "ACTIVO") : Cuenta(f, "11", "ACTIVO CIRCULANTE")
                Cuenta(f, "1101", "CAJA", "101.01") : Cuenta(f, "1102", "BANCOS", "102.01")
                Cuenta(f, "1101 0001", "CAJA GENERAL", "101.01") : Cuenta(f, "1102 0001", "BANAMEX", "102.01")
                Cuenta(f, "3", "CAPITAL") : Cuenta(f, "31", "CAPITAL CONTABLE")
                Cuenta(f, "3101", "RESULTADOS", "301.01", 0, 1) : Cuenta(f, "3101 0001", "RESULTADO DEL EJERCICIO", "301.01")
                Cuenta(f, "4", "INGRESOS") : Cuenta(f, "41", "VENTAS")
                Cuenta(f, "4101", "VENTAS NACIONALES", "401.01", 1, 1) : Cuenta(f, "4101 0001", "MOSTRADOR", "401.01")
                Cuenta(f, "5", "GASTOS") : Cuenta(f, "51", "GASTOS GENERALES")
                Cuenta(f, "5101", "GASTOS DE ADMINISTRACION", "601.01", 1, 0) : Cuenta(f, "5101 0001", "PAPELERIA", "601.01")
                Cuenta(f, "5101 0002", "DIFERENCIAS POR REDONDEO", "601.01")
            End Sub)
    End Sub

    ' Captura una póliza como el usuario: tipo, descripción y, por renglón "cuenta|concepto|cargo|abono", la cuenta
    ' nivel por nivel, el concepto y el importe con Enter; luego Grabar.
    Public Sub Poliza(ByVal f As frmCnt_Poliza, ByVal strTip As String, ByVal strDesc As String, ParamArray renglones() As String)
        f.txtTip.Text = strTip : f.txtConcPol.Text = strDesc
        For Each strRen In renglones
            Dim r = strRen.Split("|"c), niv = r(0).Split(" "c)
            f.txtCc1.Text = niv(0) : f.txtCc2.Text = niv(1)
            Tecla(f, f.txtCc3, Keys.Enter)
            f.txtConc.Text = r(1)
            f.txtDebe.Text = r(2) : Tecla(f, f.txtDebe, Keys.Enter)
            If Val(r(2)) = 0 Then f.txtHaber.Text = r(3) : Tecla(f, f.txtHaber, Keys.Enter)
        Next
        Boton(f, 22)
    End Sub

    ' Un tipo de póliza de diario y dos pólizas de enero: una venta y un gasto.
    Public Sub Alta_Polizas()
        Con_Forma(Of frmCnt_AltaTipo)("mnuAltTipPol_Click",
            Sub(f)
                f.txtTip.Text = "DI" : f.txtDesc.Text = "DIARIO" : f.cmbTipSat.SelectedIndex = 2 : f.cmbTraSat.SelectedIndex = 3 : Boton(f, 4)
            End Sub)
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                Poliza(f, "DI", "VENTA DE CONTADO", "1101 0001|COBRO|1160|0", "4101 0001|VENTA||1160")
                Poliza(f, "DI", "COMPRA DE PAPELERIA", "5101 0001|HOJAS|250|0", "1102 0001|PAGO||250")
            End Sub)
    End Sub

    Public Function Columna(ByVal rpt As ReportDocument, ByVal strCol As String) As String()
        Return rpt.Datos.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(strCol)).Trim).ToArray
    End Function

    Public Function Valor(ByVal strBD As String, ByVal strSql As String) As String
        Dim dt = Consultar(strBD, strSql)
        Return If(dt.Rows.Count = 0, Nothing, Convert.ToString(dt.Rows(0)(0)).Trim)
    End Function
End Module

Public Class Catalogos
    Private ReadOnly bd As String

    Public Sub New()
        Preparar()
        modCnx = "0"   ' la conexión local, como la deja la cadena de licencia
        bd = modstrBDCnt
    End Sub

    ' J04 y J12: conceptos dados de alta, cambiados, listados y filtrados, impresos.
    <Fact> Public Sub J04_J12_Conceptos()
        Con_Forma(Of frmCnt_AltaConc)("mnuAltaConc_Click",
            Sub(f)
                f.txtCon.Text = "001" : f.txtDesc.Text = "PAGO DE NOMINA" : Boton(f, 8)
                f.txtCon.Text = "002" : f.txtDesc.Text = "COMPRA" : Boton(f, 8)
                Al_Manejar(Of frmCnt_ConsultaConc)(Sub(c)
                                                       c.txtNombre.Text = "COM" : Boton(c, 4)
                                                   End Sub)
                Boton(f, 2)
                Assert.Equal("COMPRA", f.txtDesc.Text) : f.txtDesc.Text = "COMPRA DE MERCANCIA" : Boton(f, 8)
            End Sub)
        Assert.Equal("COMPRA DE MERCANCIA", Valor(bd, "SELECT CntCon_Nombre FROM CntCon WHERE CntCon_Clave='002'"))
        Dim rpt = Reporte()
        Dim intFiltrados As Integer
        Con_Forma(Of frmCnt_ConsultaConc)("mnuRepCatConPol_Click",
            Sub(f)
                f.txtNombre.Text = "COM" : intFiltrados = CInt(f.lblReg.Text)
                f.txtNombre.Text = "" : Boton(f, 6)
            End Sub)
        Assert.Equal(1, intFiltrados)
        Assert.Equal({"001", "002"}, Columna(rpt(), "CntCon_Clave"))
        Assert.Equal("cyrConceptos", rpt().GetType.Name)
    End Sub

    ' J03 y J10: tipos de póliza dados de alta, uno tomado de su consulta y cambiado, listados e impresos.
    <Fact> Public Sub J03_J10_Tipos_de_poliza()
        Con_Forma(Of frmCnt_AltaTipo)("mnuAltTipPol_Click",
            Sub(f)
                f.txtTip.Text = "DI" : f.txtDesc.Text = "DIARIO" : f.cmbTipSat.SelectedIndex = 2 : f.cmbTraSat.SelectedIndex = 3 : Boton(f, 4)
                f.txtTip.Text = "EG" : f.txtDesc.Text = "EGRESO" : f.cmbTipSat.SelectedIndex = 1 : f.cmbTraSat.SelectedIndex = 0 : Boton(f, 4)
                Al_Manejar(Of frmCnt_ConsultaTipPol)(Sub(c)
                                                         c.grdTipPol.CurrentRowIndex = 1 : Boton(c, 4)
                                                     End Sub)
                Boton(f, 2)
                Assert.Equal("EG", f.txtTip.Text) : Assert.Equal(1, f.cmbTipSat.SelectedIndex)
                f.txtDesc.Text = "EGRESOS" : Boton(f, 4)
            End Sub)
        Assert.Equal("EGRESOS|2|0", Valor(bd, "SELECT CONCAT(CntTipPol_Nombre,'|',CntTipPol_TipSat,'|',CntTipPol_TraSat) FROM CntTipPol WHERE CntTipPol_Clave='EG'"))
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_ConsultaTipPol)("mnuRepCatTip_Click", Sub(f) Boton(f, 6))
        Assert.Equal("cyrTipPol", rpt().GetType.Name)
        Assert.Equal({"DI", "EG", "PA"}, Columna(rpt(), "aCve"))
        Assert.Equal({"D", "E", "D"}, Columna(rpt(), "aTipSat"))
        Assert.Equal({"N", "C", "M"}, Columna(rpt(), "aTraSat"))
    End Sub

    ' J05 y J11: centros de costo dados de alta, cambiados, filtrados e impresos.
    <Fact> Public Sub J05_J11_Centros_de_costo()
        Con_Forma(Of frmCnt_AltaCenCosto)("mnuAltCenCos_Click",
            Sub(f)
                f.txtCec.Text = "001" : f.txtNombre.Text = "ADMINISTRACION" : Boton(f, 4)
                f.txtCec.Text = "002" : f.txtNombre.Text = "VENTA" : Boton(f, 4)
                Al_Manejar(Of frmCnt_ConsultaCec)(Sub(c)
                                                      c.txtNombre.Text = "VEN" : Boton(c, 4)
                                                  End Sub)
                Boton(f, 2)
                Assert.Equal("VENTA", f.txtNombre.Text) : f.txtNombre.Text = "VENTAS" : Boton(f, 4)
            End Sub)
        Assert.Equal("VENTAS", Valor(bd, "SELECT CntCec_Nombre FROM CntCec WHERE CntCec_Clave='002'"))
        Dim rpt = Reporte()
        Dim strFiltrados As String = ""
        Con_Forma(Of frmCnt_ConsultaCec)("mnuRepCatCen_Click",
            Sub(f)
                f.txtNombre.Text = "VEN" : strFiltrados = f.lblReg.Text
                f.txtNombre.Text = "" : Boton(f, 6)
            End Sub)
        Assert.Equal("1", strFiltrados)
        Assert.Equal("cyrCec", rpt().GetType.Name)
        Assert.Equal({"ADMINISTRACION", "VENTAS"}, Columna(rpt(), "CntCec_Nombre"))
    End Sub

    ' J06 y J13: encabezados de reportes personalizados dados de alta, uno tomado de la consulta y cambiado, otro borrado,
    ' listados e impresos.
    <Fact> Public Sub J06_J13_Reportes_personalizados()
        Con_Forma(Of frmCnt_AltaRepPer)("mnuAltaRepPer_Click",
            Sub(f)
                f.txtRep.Text = "001" : f.txtDesc.Text = "GASTOS DE VENTA" : Boton(f, 8)
                f.txtRep.Text = "002" : f.txtDesc.Text = "GASTOS" : Boton(f, 8)
                Al_Manejar(Of frmCnt_ConsultaRepPer)(Sub(c)
                                                         c.txtNombre.Text = "GASTOS" : c.grdRepPer.CurrentRowIndex = 1 : Boton(c, 4)
                                                     End Sub)
                Boton(f, 2)
                Assert.Equal("002", f.txtRep.Text) : f.txtDesc.Text = "GASTOS DE ADMINISTRACION" : Boton(f, 8)
                f.txtRep.Text = "003" : f.txtDesc.Text = "OTRO" : Boton(f, 8)
                f.txtRep.Text = "003" : Boton(f, 12)
            End Sub)
        Dim rpt = Reporte()
        Dim strFiltrados As String = ""
        Con_Forma(Of frmCnt_ConsultaRepPer)("mnuRepPer_Click",
            Sub(f)
                f.txtNombre.Text = "GASTOS DE A" : strFiltrados = CStr(CType(Campo(f, "davRepPer"), DataView).Count)
                f.txtNombre.Text = "" : Boton(f, 6)
            End Sub)
        Assert.Equal("1", strFiltrados)
        Assert.Equal("cyrRepCat", rpt().GetType.Name)
        Assert.Equal({"GASTOS DE VENTA", "GASTOS DE ADMINISTRACION"}, Columna(rpt(), "aTit"))
    End Sub

    ' J07 y J14: encabezados de pólizas prototipo con su tipo, uno tomado de la consulta de tipos, listados e impresos.
    <Fact> Public Sub J07_J14_Polizas_prototipo()
        Con_Forma(Of frmCnt_AltaPolPro)("mnuAltaPolProt_Click",
            Sub(f)
                f.txtPol.Text = "001" : f.txtTipPol.Text = "PA" : f.txtDesc.Text = "APERTURA" : Boton(f, 8)
                f.txtPol.Text = "002"
                Al_Manejar(Of frmCnt_ConsultaTipPol)(Sub(c)
                                                         c.grdTipPol.CurrentRowIndex = 0 : Boton(c, 4)
                                                     End Sub)
                Llamar(f, "mnuTipoPol_Click")
                Assert.Equal("PA", f.txtTipPol.Text) : Assert.Equal("SALDOS INICIALES", f.lblTipPol.Text)
                f.txtDesc.Text = "NOMINA" : Boton(f, 8)
                Al_Manejar(Of frmCnt_ConsultaPolPro)(Sub(c)
                                                         c.txtNombre.Text = "NOM" : Boton(c, 4)
                                                     End Sub)
                Boton(f, 2)
                Assert.Equal("002", f.txtPol.Text) : f.txtDesc.Text = "NOMINA QUINCENAL" : Boton(f, 8)
            End Sub)
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_ConsultaPolPro)("mnuRepPolProt_Click", Sub(f) Boton(f, 6))
        Assert.Equal("cyrPolPro", rpt().GetType.Name)
        Assert.Equal({"APERTURA", "NOMINA QUINCENAL"}, Columna(rpt(), "aTit"))
        Assert.Equal({"PA", "PA"}, Columna(rpt(), "aTip"))
    End Sub

    ' J61: códigos agrupadores del SAT dados de alta, uno buscado en su consulta y cambiado, impresos desde la consulta.
    <Fact> Public Sub J61_Codigos_agrupadores_SAT()
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_AltaSatCat)("mnuCeCtaCnt_Click",
            Sub(f)
                f.txtCve.Text = "101.01" : f.txtDesc.Text = "CAJA Y EFECTIVO" : f.txtNiv.Text = "2" : Boton(f, 8)
                f.txtCve.Text = "102.01" : f.txtDesc.Text = "BANCOS" : f.txtNiv.Text = "2" : Boton(f, 8)
                Al_Manejar(Of frmCnt_ConsultarCatSat)(Sub(c)
                                                          c.txtCve.Text = "102" : Boton(c, 4)
                                                      End Sub)
                Boton(f, 2)
                Assert.Equal("BANCOS", f.txtDesc.Text)
                f.txtDesc.Text = "BANCOS NACIONALES" : Boton(f, 8)
                Al_Manejar(Of frmCnt_ConsultarCatSat)(Sub(c) Boton(c, 6))
                Boton(f, 2)
            End Sub)
        Assert.Equal("BANCOS NACIONALES|3|2", Valor(bd, "SELECT CONCAT(CntCatSat_Des,'|',CntCatSat_Sta,'|',CntCatSat_Niv) FROM CntCatSat WHERE CntCatSat_Cve='102.01'"))
        Assert.Equal("cyrCatSat", rpt().GetType.Name)
        Assert.Equal({"101.01", "102.01"}, Columna(rpt(), "aCve"))
    End Sub

    ' J61: una clave de grupo de tres caracteres completada con Enter y sin nivel se graba como grupo (status 0).
    <Fact> Public Sub J61_Grupo_SAT_de_tres_caracteres()
        Con_Forma(Of frmCnt_AltaSatCat)("mnuCeCtaCnt_Click",
            Sub(f)
                f.txtCve.Text = "101" : Tecla(f, f.txtCve, Keys.Enter)
                f.txtDesc.Text = "CAJA" : Boton(f, 8)
            End Sub)
        Assert.Equal("0", Valor(bd, "SELECT CntCatSat_Sta FROM CntCatSat WHERE CntCatSat_Cve='101'"))
    End Sub

    ' J62: monedas del SAT dadas de alta, una tomada de su consulta y cambiada, impresas desde la consulta.
    <Fact> Public Sub J62_Monedas_SAT()
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_AltaSatMon)("mnuCeMon_Click",
            Sub(f)
                f.txtCve.Text = "MXN" : f.txtDesc.Text = "PESO MEXICANO" : Boton(f, 8)
                f.txtCve.Text = "USD" : f.txtDesc.Text = "DOLAR" : Boton(f, 8)
                Al_Manejar(Of frmCnt_ConsultarCatMon)(Sub(c)
                                                          c.txtNombre.Text = "DOL" : Boton(c, 4)
                                                      End Sub)
                Boton(f, 2)
                Assert.Equal("USD", f.txtCve.Text)
                f.txtDesc.Text = "DOLAR AMERICANO" : Boton(f, 8)
                Al_Manejar(Of frmCnt_ConsultarCatMon)(Sub(c) Boton(c, 6))
                Boton(f, 2)
            End Sub)
        Assert.Equal("DOLAR AMERICANO", Valor(bd, "SELECT CntCatMon_Des FROM CntCatMon WHERE CntCatMon_Cve='USD'"))
        Assert.Equal("cyrCatMon", rpt().GetType.Name)
        Assert.Equal({"PESO MEXICANO", "DOLAR AMERICANO"}, Columna(rpt(), "aDes"))
    End Sub

    ' J63: bancos del SAT dados de alta, uno tomado de su consulta y cambiado, impresos desde la consulta.
    <Fact> Public Sub J63_Bancos_SAT()
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_AltaSatBan)("mnuBan_Click",
            Sub(f)
                f.txtCve.Text = "002" : f.txtDesc.Text = "BANAMEX" : f.txtDesc2.Text = "BANCO NACIONAL DE MEXICO" : Boton(f, 8)
                f.txtCve.Text = "012" : f.txtDesc.Text = "BBVA" : f.txtDesc2.Text = "BBVA MEXICO" : Boton(f, 8)
                Al_Manejar(Of frmCnt_ConsultarBcoSat)(Sub(c)
                                                          c.txtCve.Text = "012" : Boton(c, 4)
                                                      End Sub)
                Boton(f, 2)
                Assert.Equal("BBVA MEXICO", f.txtDesc2.Text)
                f.txtDesc2.Text = "BBVA BANCOMER" : Boton(f, 8)
                Al_Manejar(Of frmCnt_ConsultarBcoSat)(Sub(c) Boton(c, 6))
                Boton(f, 2)
            End Sub)
        Assert.Equal("BBVA BANCOMER", Valor(bd, "SELECT ChpSatBan_Des FROM ChpSatBan WHERE ChpSatBan_Cve='012'"))
        Assert.Equal("cyrBancosSat", rpt().GetType.Name)
        Assert.Equal({"BANAMEX", "BBVA"}, Columna(rpt(), "aNom"))
    End Sub

    ' J64: formas de pago del SAT: el catálogo 3.3 cargado con su botón, una cambiada, otra añadida, impresas desde la consulta.
    <Fact> Public Sub J64_Formas_de_pago_SAT()
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_AltaSatMetPag)("mnuCeMetPag_Click",
            Sub(f)
                Boton(f, 16)
                Al_Manejar(Of frmCnt_ConsultarMetPag)(Sub(c)
                                                          c.txtNombre.Text = "Cheque" : Boton(c, 4)
                                                      End Sub)
                Boton(f, 2)
                Assert.Equal("02", f.txtCve.Text)
                f.txtDesc.Text = "CHEQUE NOMINATIVO" : Boton(f, 8)
                f.txtCve.Text = "31" : f.txtDesc.Text = "INTERMEDIARIO PAGOS" : Boton(f, 8)
                Al_Manejar(Of frmCnt_ConsultarMetPag)(Sub(c) Boton(c, 6))
                Boton(f, 2)
            End Sub)
        Assert.Contains("Catalogo actualizado...", Mensajes)
        Assert.Equal("CHEQUE NOMINATIVO", Valor(bd, "SELECT CntMetPag_Des FROM CntMetPag WHERE CntMetPag_Cve='02'"))
        Assert.Equal("cyrMetPag", rpt().GetType.Name)
        Assert.Equal(22, rpt().Datos.Rows.Count)
        Assert.Equal("INTERMEDIARIO PAGOS", Columna(rpt(), "aDes")(20))
    End Sub

    ' Importa al mayor 1102 las subcuentas de un CSV con las líneas dadas, desde la forma de cuentas.
    Private Sub Importar_Cuentas(ByVal strArchivo As String, ParamArray strLineas() As String)
        Alta_Catalogo()
        Dim strCsv = IO.Path.Combine(IO.Path.GetTempPath(), strArchivo)
        IO.File.WriteAllLines(strCsv, strLineas)
        Con_Forma(Of frmCnt_AltaCtaContab)("mnuAltaCtaContab_Click",
            Sub(f)
                f.txtCc1.Text = "1102" : Tecla(f, f.txtCc2, Keys.Enter)
                Al_Abrir_Archivo(strCsv)
                Boton(f, 21)
            End Sub)
    End Sub

    ' J02: el catálogo de cuentas en cuatro niveles con tipo, naturaleza y código SAT; subcuentas importadas de un CSV.
    <Fact> Public Sub J02_Catalogo_de_cuentas_e_importacion()
        Importar_Cuentas("cuentas15.csv", "Cuenta,Nombre,Codigo", ",BBVA,102.01", "1102001001,BANAMEX CHEQUES,102.01")
        Assert.Contains(Mensajes, Function(m) m.StartsWith("Desea dar de alta 2 cuentas contables"))
        Assert.Contains("Fueron registradas 2 cuentas", Mensajes)
        Dim dt = Consultar(bd, "SELECT CntCat_Clave, CntCat_Nombre, CntCat_Tip, CntCat_Nat, CntCat_CodAgr, CntCat_Mon FROM CntCat ORDER BY CntCat_Clave")
        Assert.Equal({"1", "11", "1101", "1101 0001", "1102", "1102 0001", "1102 0001 0001", "1102 0002", "3", "31", "3101", "3101 0001", "4", "41", "4101", "4101 0001", "5", "51", "5101", "5101 0001", "5101 0002"},
                     dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString.Trim))
        Assert.Equal("VENTAS NACIONALES|1|1|401.01|MXN", String.Join("|", dt.Rows(14).ItemArray.Skip(1).Select(Function(v) v.ToString.Trim)))
        Assert.Equal("BANAMEX|0|0|102.01|MXN", String.Join("|", dt.Rows(5).ItemArray.Skip(1).Select(Function(v) v.ToString.Trim)))
        Assert.Equal("BBVA", dt.Rows(7)(1).ToString.Trim)
    End Sub

    ' J02: un nombre entre comillas con una coma en el CSV importado queda entero y el código SAT en su columna.
    <Fact> Public Sub J02_Importacion_con_nombre_entre_comillas()
        Importar_Cuentas("cuentas33.csv", "Cuenta,Nombre,Codigo", "1102001001,""BANAMEX, CHEQUES"",102.01")
        Assert.Equal("BANAMEX  CHEQUES|102.01", Valor(bd, "SELECT CONCAT(CntCat_Nombre,'|',CntCat_CodAgr) FROM CntCat WHERE CntCat_Clave='1102 0001 0001'"))
    End Sub

    ' J02: las subcuentas importadas toman el tipo y la naturaleza que la forma muestra y confirma (los de 1102).
    <Fact> Public Sub J02_Importacion_con_tipo_y_naturaleza()
        Importar_Cuentas("cuentas39.csv", "Cuenta,Nombre,Codigo", "1102001001,BANAMEX CHEQUES,102.01")
        Assert.Contains(Mensajes, Function(m) m.Contains("Tipo de cuenta: Balance" & vbCr & "Naturaleza: Deudora"))
        Assert.Equal("0|0", Valor(bd, "SELECT CONCAT(CntCat_Tip,'|',CntCat_Nat) FROM CntCat WHERE CntCat_Clave='1102 0001 0001'"))
    End Sub

    ' J09: el catálogo de cuentas listado, filtrado por resultados e impreso; tomado como consulta desde la forma de cuentas.
    <Fact> Public Sub J09_Listado_de_cuentas()
        Alta_Catalogo()
        Dim rpt = Reporte()
        Dim strFiltrados As String = ""
        Con_Forma(Of frmCnt_ConsultaCuentas)("mnuRepCatCue_Click",
            Sub(f)
                f.cmbBalRes.SelectedIndex = 2 : strFiltrados = f.lblReg.Text
                f.cmbBalRes.SelectedIndex = 0 : Boton(f, 6)
            End Sub)
        Assert.Equal("5", strFiltrados)
        Assert.Equal("cyrCuentas", rpt().GetType.Name)
        Assert.Equal({"1101", "1101 0001", "1102", "1102 0001", "3101", "3101 0001", "4101", "4101 0001", "5101", "5101 0001", "5101 0002"}, Columna(rpt(), "aCve"))
        Assert.Equal("EMPRESA DE PRUEBA", rpt().Parametros("NombreEmpresa"))
        Con_Forma(Of frmCnt_AltaCtaContab)("mnuAltaCtaContab_Click",
            Sub(f)
                Al_Manejar(Of frmCnt_ConsultaCuentas)(Sub(c)
                                                          c.txtNombre.Text = "BANAMEX" : Boton(c, 4)
                                                      End Sub)
                Boton(f, 2)
                Assert.Equal("0001", f.txtCc2.Text) : Assert.Equal("BANAMEX", f.txtDesc.Text) : Assert.Equal("102.01", f.txtCodAgr.Text)
                Al_Manejar(Of frmCnt_ConsultarCatSat)(Sub(c)
                                                          c.txtCve.Text = "101" : Boton(c, 4)
                                                      End Sub)
                Llamar(f, "ConCatSat_Click")
                Assert.Equal("101.01", f.txtCodAgr.Text)
                f.txtDesc.Text = "BANAMEX CUENTA 1234" : Boton(f, 8)
            End Sub)
        Assert.Equal("BANAMEX CUENTA 1234|101.01", Valor(bd, "SELECT CONCAT(CntCat_Nombre,'|',CntCat_CodAgr) FROM CntCat WHERE CntCat_Clave='1102 0001'"))
    End Sub


    ' J02 y J05: centros de costo dados de alta desde la forma de cuentas y asignados a una cuenta con su diálogo.
    <Fact> Public Sub J02_J05_Centros_de_costo_de_una_cuenta()
        Alta_Catalogo()
        Con_Forma(Of frmCnt_AltaCtaContab)("mnuAltaCtaContab_Click",
            Sub(f)
                f.txtCc1.Text = "5101" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                Al_Manejar(Of frmCnt_AltaCenCosto)(Sub(c)
                                                       c.txtCec.Text = "001" : c.txtNombre.Text = "ADMINISTRACION" : Boton(c, 4)
                                                       c.txtCec.Text = "002" : c.txtNombre.Text = "VENTAS" : Boton(c, 4)
                                                   End Sub)
                Boton(f, 17)
                Al_Manejar(Of frmCnt_AsignarCec)(Sub(c)
                                                     Assert.Equal("5101 0001", c.lblCta.Text)
                                                     c.clbCec.SetItemChecked(1, True) : Boton(c, 1)
                                                 End Sub)
                Boton(f, 19)
                Assert.False(f.CheckBox1.Checked) : Assert.True(f.CheckBox2.Checked)
                Boton(f, 8)
            End Sub)
        Assert.Equal("0100", Left(Valor(bd, "SELECT CntCat_Cen FROM CntCat WHERE CntCat_Clave='5101 0001'"), 4))
    End Sub
End Class
