' Parámetros y mantenimiento de pólizas, sobre el catálogo y las pólizas capturados con las formas.
Public Class Mantenimiento
    Private ReadOnly bd As String

    Public Sub New()
        Preparar()
        modCnx = "0"
        bd = modstrBDCnt
        Alta_Catalogo()
    End Sub

    ' J40: la cuenta de resultados tomada del catálogo desde mayores y grabada; se lee de nuevo al abrir.
    <Fact> Public Sub J40_Cuenta_de_resultados()
        Con_Forma(Of frmCnt_ManCtaRes2)("mnuManCtaRes_Click",
            Sub(f)
                f.txtCc1.Text = "3101" : f.txtCc2.Text = "00" : Boton(f, 4)   ' un nivel a medias no se graba
                Assert.Equal("", Valor(bd, "SELECT CntPrm_CtaRes FROM CntPrm"))
                Al_Manejar(Of frmCnt_CatCtaDesMay)(Sub(c)
                                                       c.txtCve.Text = "3101 0001" : Boton(c, 4)
                                                   End Sub)
                Llamar(f, "mnuConCatCta_Click")
                Assert.Equal("RESULTADO DEL EJERCICIO", f.lblDesc.Text)
                Boton(f, 4)
            End Sub)
        Assert.Equal("3101 0001", Valor(bd, "SELECT CntPrm_CtaRes FROM CntPrm"))
        Dim strLeida As String = ""
        Con_Forma(Of frmCnt_ManCtaRes2)("mnuManCtaRes_Click", Sub(f) strLeida = f.txtCc1.Text & " " & f.txtCc2.Text)
        Assert.Equal("3101 0001", strLeida)
    End Sub

    ' J41: la cuenta de ajuste tecleada nivel por nivel y grabada.
    <Fact> Public Sub J41_Cuenta_de_ajuste()
        Con_Forma(Of frmCnt_ManCtaAju2)("mnuManCtaAju_Click",
            Sub(f)
                f.txtCc1.Text = "5101" : Boton(f, 4)   ' una cuenta de mayor no se graba
                Assert.Equal("", Valor(bd, "SELECT CntPrm_CtaAju FROM CntPrm"))
                f.txtCc2.Text = "0002"
                Assert.Equal("DIFERENCIAS POR REDONDEO", f.lblDesc.Text)
                Tecla(f, f.txtCc3, Keys.Enter) : Boton(f, 4)
            End Sub)
        Assert.Equal("5101 0002", Valor(bd, "SELECT CntPrm_CtaAju FROM CntPrm"))
    End Sub

    ' J40 y J41: grabadas con las cajas vacías (NULL), la cuenta de resultados y la de ajuste se leen de nuevo sin error.
    <Fact> Public Sub J40_J41_Cuentas_grabadas_vacias()
        Con_Forma(Of frmCnt_ManCtaRes2)("mnuManCtaRes_Click",
            Sub(f)
                f.txtCc1.Text = "3101" : f.txtCc1.Text = "" : Boton(f, 4)
            End Sub)
        Con_Forma(Of frmCnt_ManCtaAju2)("mnuManCtaAju_Click",
            Sub(f)
                f.txtCc1.Text = "5101" : f.txtCc1.Text = "" : Boton(f, 4)
            End Sub)
        Assert.Equal("0", Valor(bd, "SELECT COUNT(*) FROM CntPrm WHERE CntPrm_CtaRes IS NOT NULL OR CntPrm_CtaAju IS NOT NULL"))
        Mensajes.Clear()
        Con_Forma(Of frmCnt_ManCtaRes2)("mnuManCtaRes_Click", Sub(f) Assert.Equal("", f.lblDesc.Text))
        Con_Forma(Of frmCnt_ManCtaAju2)("mnuManCtaAju_Click", Sub(f) Assert.Equal("", f.lblDesc.Text))
        Assert.Empty(Mensajes)
    End Sub

    ' J42: cuentas de compras y de pagos para la DIOT, listadas e impresas con su consulta, una cambiada de tipo.
    <Fact> Public Sub J42_Cuentas_DIOT()
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_ManCtaDiot)("mnuManCtaDiot_Click",
            Sub(f)
                f.txtCc1.Text = "5101" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                f.cmbDiot.SelectedIndex = 0 : Boton(f, 6)
                f.txtCc1.Text = "1102" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                f.cmbDiot.SelectedIndex = 0 : Boton(f, 6)
                Al_Manejar(Of frmCnt_ConsultarCtasDiot)(Sub(c)
                                                            c.cmbMay.SelectedIndex = 0 : c.txtNombre.Text = "BANAMEX" : Boton(c, 4)
                                                        End Sub)
                Llamar(f, "mnuCtasDiot_Click")
                Assert.Equal("1102 0001", f.txtCc1.Text & " " & f.txtCc2.Text)
                f.cmbDiot.SelectedIndex = 1 : Boton(f, 6)
                Al_Manejar(Of frmCnt_ConsultarCtasDiot)(Sub(c)
                                                            c.cmbMay.SelectedIndex = 2 : Boton(c, 6)
                                                        End Sub)
                Llamar(f, "mnuCtasDiot_Click")
            End Sub)
        Assert.Equal("cyrCuentasDiot", rpt().GetType.Name)
        Assert.Equal({"1102 0001|BANAMEX|Pagos", "5101 0001|PAPELERIA|Compras"},
                     rpt().Datos.Rows.Cast(Of DataRow).Select(Function(r) r("aCta").ToString.Trim & "|" & r("aNom").ToString.Trim & "|" & r("aTipo").ToString.Trim).OrderBy(Function(x) x))
    End Sub

    ' J42: una cuenta de cuatro niveles tecleada tras leer otra que ya es DIOT se da de alta, no se toma por existente.
    <Fact> Public Sub J42_Cuenta_DIOT_de_cuatro_niveles()
        Con_Forma(Of frmCnt_AltaCtaContab)("mnuAltaCtaContab_Click",
            Sub(f)
                Cuenta(f, "5101 0001 0001", "PAPELERIA OFICINA", "601.01")
                Cuenta(f, "5101 0001 0001 0001", "HOJAS", "601.01")
            End Sub)
        Con_Forma(Of frmCnt_ManCtaDiot)("mnuManCtaDiot_Click",
            Sub(f)
                f.txtCc1.Text = "1102" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                f.cmbDiot.SelectedIndex = 1 : Boton(f, 6)
                f.txtCc1.Text = "1102" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                f.txtCc1.Text = "5101" : f.txtCc2.Text = "0001" : f.txtCc3.Text = "0001" : f.txtCc4.Text = "0001"
                f.cmbDiot.SelectedIndex = 0 : Boton(f, 6)
            End Sub)
        Assert.Equal("0", Valor(bd, "SELECT CntDot_Tip FROM CntDot WHERE CntDot_Cta='5101 0001 0001 0001'"))
    End Sub

    ' J43: tipos de cambio de enero y febrero tecleados; los demás meses quedan en 1.
    <Fact> Public Sub J43_Tipos_de_cambio()
        Con_Forma(Of frmCnt_Tc)("mnuTipCam_Click",
            Sub(f)
                f.txt01.Text = "18.5" : Llamar(f, "txt01_LostFocus")
                f.txt02.Text = "17.25" : Llamar(f, "txt02_LostFocus")
                Assert.Equal("17.2500", f.txt02.Text)
                Boton(f, 2)
            End Sub)
        Assert.Equal("18.50000|17.25000|1.00000", Valor(bd, "SELECT CONCAT(CntPrm_Tc01,'|',CntPrm_Tc02,'|',CntPrm_Tc03) FROM CntPrm"))
    End Sub

    ' J37: el mes de trabajo cambiado a febrero: CntPrm y los globales que leen el menú y las pólizas.
    <Fact> Public Sub J37_Periodo_de_operacion()
        Con_Forma(Of frmCnt_ManPeriodo)("mnuManPer_Click",
            Sub(f)
                Assert.Equal(0, f.cmbMes.SelectedIndex)
                f.cmbMes.SelectedIndex = 1 : Boton(f, 2)
            End Sub)
        Assert.Equal("02", Valor(bd, "SELECT CntPrm_Per FROM CntPrm"))
        Assert.Equal({"02", "Febrero", "28"}, {modMesOpe, modNomMes, modDia})
    End Sub

    ' J39: datos generales de la empresa grabados; el menú los lee de nuevo al cerrar.
    <Fact> Public Sub J39_Datos_generales()
        Con_Forma(Of frmCnt_DatGrl)("mnuManGrl_Click",
            Sub(f)
                f.txtDom.Text = "AV. JUAREZ 10" : f.txtCol.Text = "CENTRO" : f.txtCiu.Text = "PUEBLA" : f.txtRfc.Text = "EPR010101AB1"
                f.chkOpe.Checked = True : Boton(f, 2)
            End Sub)
        Assert.Equal("AV. JUAREZ 10|CENTRO|PUEBLA|EPR010101AB1", Valor(bd, "SELECT CONCAT(CntPrm_Dom,'|',CntPrm_Col,'|',CntPrm_Ciu,'|',CntPrm_Rfc) FROM CntPrm"))
        Assert.Equal({"EPR010101AB1", "AV. JUAREZ 10", "1", "1"}, {modRfc, modDom, Mid(modVecCnt, 2, 1), modStaCnx})
    End Sub

    ' J46: una póliza de dos cancelada: sus renglones en cero con la leyenda, la otra intacta; impresa.
    <Fact> Public Sub J46_Cancelar_poliza()
        Alta_Polizas()
        Con_Forma(Of frmCnt_ManCancPol)("mnuManCancPol_Click",
            Sub(f)
                Assert.Equal("2", f.lblReg.Text)
                f.grdPol.CurrentRowIndex = 1 : Boton(f, 2)
            End Sub)
        Assert.Contains(Mensajes, Function(m) m.StartsWith("Desea cancelar la póliza " & vbCr & "DI000002"))
        Assert.Equal("C A N C E L A D O|0.00|0.00", Valor(bd, "SELECT CONCAT(MIN(CntCdx_Nom),'|',SUM(CntCdx_Deb),'|',SUM(CntCdx_Hab)) FROM CntCdx WHERE CntCdx_Clave='DI01000002'"))
        Assert.Equal("1160.00", Valor(bd, "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE CntCdx_Clave='DI01000001'"))
    End Sub

    ' J45: una póliza borrada con sus renglones; la otra queda.
    <Fact> Public Sub J45_Borrar_poliza()
        Alta_Polizas()
        Dim strReg As String = ""
        Con_Forma(Of frmCnt_BorPol)("mniBorPol_Click",
            Sub(f)
                f.grdPol.CurrentRowIndex = 0 : Boton(f, 2)
                strReg = f.lblReg.Text
            End Sub)
        Assert.Contains(Mensajes, Function(m) m.StartsWith("Desea borrar la póliza " & vbCr & "DI000001"))
        Assert.Equal("1", strReg)
        Assert.Equal("DI01000002", Valor(bd, "SELECT GROUP_CONCAT(DISTINCT CntCdx_Clave) FROM CntCdx"))
        Assert.Equal("DI01000002", Valor(bd, "SELECT GROUP_CONCAT(CntPol_Clave) FROM CntPol"))
    End Sub

    ' J38: enero marcado como auditado: cancelar y borrar pólizas de enero se niegan con su mensaje; desmarcado, se
    ' pueden de nuevo.
    <Fact> Public Sub J38_Auditar_mes()
        Alta_Polizas()
        Con_Forma(Of frmCnt_MesAud)("mnuManAud_Click",
            Sub(f)
                f.chk01.Checked = True : Boton(f, 2)
            End Sub)
        Assert.Equal("100000000000", Valor(bd, "SELECT CntPrm_Aud FROM CntPrm"))
        Menu("mnuManCancPol_Click")
        Menu("mniBorPol_Click")
        Assert.Contains("Este mes ya fué auditado " & vbCr & "No se permite cancelar pólizas. ", Mensajes)
        Assert.Contains("Este mes ya fué auditado " & vbCr & "No se permite borrar pólizas. ", Mensajes)
        Assert.Equal("4", Valor(bd, "SELECT COUNT(*) FROM CntCdx WHERE CntCdx_Deb + CntCdx_Hab > 0"))
        Dim bolMarcado As Boolean
        Con_Forma(Of frmCnt_MesAud)("mnuManAud_Click",
            Sub(f)
                bolMarcado = f.chk01.Checked : f.chk01.Checked = False : Boton(f, 2)
            End Sub)
        Assert.True(bolMarcado)
        Assert.Equal("000000000000", Valor(bd, "SELECT CntPrm_Aud FROM CntPrm"))
        Dim strReg As String = ""
        Con_Forma(Of frmCnt_ManCancPol)("mnuManCancPol_Click", Sub(f) strReg = f.lblReg.Text)
        Assert.Equal("2", strReg)
    End Sub

    ' J08: presupuesto mensual, aditiva y anual de una cuenta tomada de la lista; el anual de otras leído del CSV
    ' (c:\SierraDocs\PresupuestoAnual.csv: bajo Mono, la carpeta "c:" del directorio actual); la cuenta que no existe
    ' se cuenta aparte.
    <Fact> Public Sub J08_Presupuesto_y_CSV_anual()
        Dim strDir = IO.Path.Combine(CurDir(), "c:", "SierraDocs")
        IO.Directory.CreateDirectory(strDir)
        IO.File.WriteAllLines(IO.Path.Combine(strDir, "PresupuestoAnual.csv"), {"4101 0001,50000", "9999 0001,700"})
        Con_Forma(Of frmCnt_AltaPresup)("mnuAltPre_Click",
            Sub(f)
                f.txtCta.Text = "5101 0001" : f.grdCuenta.CurrentRowIndex = 0 : Llamar(f, "grdCuenta_Click")
                Assert.Equal("PAPELERIA", f.lblDesc.Text)
                f.txtPreMes.Text = "1000" : Tecla(f, f.txtPreMes, Keys.Enter)
                f.txtAdiMes.Text = "200" : Tecla(f, f.txtAdiMes, Keys.Enter)
                f.txtPreAnu.Text = "12000" : Tecla(f, f.txtPreAnu, Keys.Enter)
                f.txtAdiAnu.Text = "2400" : Tecla(f, f.txtAdiAnu, Keys.Enter)
                Boton(f, 8)
                Boton(f, 26)
            End Sub)
        Assert.Equal("1000.00|12000.00", Valor(bd, "SELECT CONCAT(CntCat_PreMes,'|',CntCat_PreAnu) FROM CntCat WHERE CntCat_Clave='5101 0001'"))
        Assert.Equal("2400.00", Valor(bd, "SELECT CntCatAdi_PreMesAnu FROM CntCatAdi WHERE CntCatAdi_Cta='5101 0001'"))
        Assert.Equal("50000.00", Valor(bd, "SELECT CntCat_PreAnu FROM CntCat WHERE CntCat_Clave='4101 0001'"))
        Assert.Contains("Se registraron 1 de 2 presupuestos." & vbCr & "1 presupuestos no se registraron.", Mensajes)
        Assert.Contains("9999 0001", IO.File.ReadAllText(IO.Path.Combine(strDir, "ErrorPresupAnual.txt")))
    End Sub
End Class
