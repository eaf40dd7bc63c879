Imports CrystalDecisions.CrystalReports.Engine

' Ayudas de las pruebas de los reportes (J28, J30, J32-J36, J53-J55).
Public Module AyudasReportes
    ' Cambia el mes de operación con su forma.
    Public Sub Periodo(ByVal intMes As Integer)
        ' The month combo's index is zero-based, so month 1 selects index 0 and Periodo(2) selects
        ' index 1, February.
        Con_Forma(Of frmCnt_ManPeriodo)("mnuManPer_Click", Sub(f)
                                                               f.cmbMes.SelectedIndex = intMes - 1 : Boton(f, 2)
                                                           End Sub)
    End Sub

    ' El catálogo y las pólizas de AyudasCatalogos (enero 31) más la apertura (PA, enero 1), una venta del 15 de enero
    ' y un depósito del 10 de febrero; deja febrero como mes de operación.
    ' Caja: 1,000 + 300 + 1,160 - 400 = 2,060; bancos 500 - 250 + 400 = 650; ventas 1,460; papelería 250.
    Public Sub Datos_Reportes()
        ' The catalog and the earlier policies must exist first, because the policies below post
        ' to accounts 1101, 1102, 3101 and 4101.
        Alta_Catalogo()
        Alta_Polizas()
        ' La apertura sin datos de transferencia (como el tipo DI de Alta_Polizas).
        Con_Forma(Of frmCnt_AltaTipo)("mnuAltTipPol_Click", Sub(f)
                                                              ' The PA type has to be created before the policy
                                                              ' form opens, because the first policy below is
                                                              ' entered with type PA.
                                                              f.txtTip.Text = "PA" : f.cmbTraSat.SelectedIndex = 3 : Boton(f, 4)
                                                          End Sub)
        ' Both January policies go in through one form session. The date is set before each Poliza
        ' call so that each entry takes its own day.
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                f.dtpFecha.Value = New Date(2026, 1, 1)
                ' Each entry reads as account|concept|debit|credit, and each policy balances: the
                ' opening debits 1,000 + 500 against a 1,500 capital credit.
                Poliza(f, "PA", "APERTURA", "1101 0001|SALDO|1000|0", "1102 0001|SALDO|500|0", "3101 0001|CAPITAL||1500")
                f.dtpFecha.Value = New Date(2026, 1, 15)
                Poliza(f, "DI", "VENTA", "1101 0001|COBRO|300|0", "4101 0001|VENTA||300")
            End Sub)
        ' The January policies are entered while January is still the operating month. The switch
        ' comes before the February 10 deposit, and February stays as the month every fact starts
        ' in.
        Periodo(2)
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                f.dtpFecha.Value = New Date(2026, 2, 10)
                ' The 400 moves from cash (1101, credit) to bank (1102, debit), so total assets
                ' are unchanged at 2,710.
                Poliza(f, "DI", "DEPOSITO", "1102 0001|DEPOSITO|400|0", "1101 0001|DEPOSITO||400")
            End Sub)
    End Sub

    ' Un tipo PV y dos pólizas de venta del día, del 3 y del 4 de febrero, que marcan sus días.
    Public Sub Ventas_del_dia()
        Con_Forma(Of frmCnt_AltaTipo)("mnuAltTipPol_Click",
            Sub(f)
                f.txtTip.Text = "PV" : f.txtDesc.Text = "VENTAS" : f.cmbTipSat.SelectedIndex = 2 : f.cmbTraSat.SelectedIndex = 3 : Boton(f, 4)
            End Sub)
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                ' One PV policy is created per day, each debiting cash and crediting sales by 100.
                ' J53 reads the day-4 description, and the duplicate-day rule posts again on
                ' February 4. J28 and J30 never call this helper, so their balances exclude these
                ' 200.
                For Each intDia In {3, 4}
                    f.dtpFecha.Value = New Date(2026, 2, intDia)
                    Poliza(f, "PV", "VENTA DEL DIA " & intDia, "1101 0001|VENTA|100|0", "4101 0001|VENTA||100")
                Next
            End Sub)
    End Sub

    ' El reporte personalizado 001 con sus renglones de mayor: ventas (4101) y gastos (5101); y el 002 sin renglones.
    Public Sub Reporte_personalizado()
        ' Report 002 is left without rows. This lets the annual rule reach "El reporte no tiene
        ' renglones", and J31 and J51 can add their own rows to it.
        Con_Forma(Of frmCnt_AltaRepPer)("mnuAltaRepPer_Click",
            Sub(f)
                f.txtRep.Text = "001" : f.txtDesc.Text = "RESULTADOS" : Boton(f, 8)
                f.txtRep.Text = "002" : f.txtDesc.Text = "VACIO" : Boton(f, 8)
            End Sub)
        Con_Forma(Of frmCnt_CrearRepPer)("mnuCrearRepPer_Click",
            Sub(f)
                ' The order index is 0 for 4101 and 1 for 5101, so sales print before expenses.
                ' J32 relies on that order and on exactly two rows under 001.
                f.txtRep.Text = "001" : Boton(f, 6)
                For Each strCta In {"4101", "5101"}
                    f.cmbOrd.SelectedIndex = If(strCta = "4101", 0, 1) : f.cmbReg1.SelectedIndex = 0
                    f.txtCc1.Text = strCta : Boton(f, 10)
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' Converts each row's column with CDec, in the report's row order. CDec fails on a DBNull
    ''' cell, so every compared column must be filled.
    ''' </summary>
    Public Function Numeros(ByVal rpt As ReportDocument, ByVal strCol As String) As Decimal()
        Return rpt.Datos.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(strCol))).ToArray
    End Function
End Module

''' <summary>
''' xUnit builds a new instance for every Fact, so this constructor reruns Preparar and
''' Datos_Reportes before each one. Every fact starts from the same February data, and J55's
''' deletion does not reach the other facts through this setup.
''' </summary>
Public Class ReportesDiversos
    Private ReadOnly bd As String

    Public Sub New()
        Preparar()
        ' Read after Preparar, so bd holds whatever database name Preparar left in modstrBDCnt.
        bd = modstrBDCnt
        Datos_Reportes()
    End Sub

    ' J28: saldos por día de la caja en enero y febrero, desde la apertura.
    <Fact> Public Sub J28_Saldos_por_dia()
        ' The capture is set up before the form prints, and rpt() is only evaluated afterwards to
        ' get the report that was produced.
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_SalDia)("mnuRepSalDia_Click",
            Sub(f)
                f.dtpFecIni.Value = New Date(2026, 1, 1) : f.dtpFecFin.Value = New Date(2026, 2, 28)
                f.txtCta.Text = "1101 0001" : Tecla(f, f.txtCta, Keys.Enter)
                Assert.Equal("CAJA GENERAL", f.lblNomCta.Text)
                ' Debits 1,460 = 300 + 1,160, and the final balance is 1,000 + 1,460 - 400 =
                ' 2,060. The average 1,940 is (1,300 + 2,460 + 2,060) / 3. The daily average
                ' weights each balance by its days: 1,000×14 + 1,300×16 + 2,460×10 + 2,060×19 =
                ' 98,540, and 98,540 / 59 = 1,670.17.
                Assert.Equal({"1,000.00", "1,460.00", "400.00", "2,060.00", "1,940.00", "1,670.17"},
                             {f.lblIni.Text, f.lblDeb.Text, f.lblHab.Text, f.lblFin.Text, f.lblPrm.Text, f.lblPrmDia.Text})
                Boton(f, 4)
            End Sub)
        Assert.Equal("cyrSalDia", rpt().GetType.Name)
        ' One row per day with movement after the opening: January 15 (1,300), January 31 (2,460)
        ' and February 10 (2,060). The January 1 opening appears only as the initial balance.
        Assert.Equal({1300D, 2460D, 2060D}, Numeros(rpt(), "aSal"))
        Assert.Equal("1,670.17", rpt().Parametros("SalPrmDia"))
        Assert.Equal("1101 0001", rpt().Parametros("Cuenta"))
    End Sub

    ' J30: cuentas del centro 001 (caja y ventas) con su saldo inicial, movimientos de febrero y saldo final.
    <Fact> Public Sub J30_Centros_de_costo()
        Con_Forma(Of frmCnt_AltaCtaContab)("mnuAltaCtaContab_Click",
            Sub(f)
                ' The handler is registered before the presses on this form, so it can fill center
                ' 001 when frmCnt_AltaCenCosto appears.
                Al_Manejar(Of frmCnt_AltaCenCosto)(Sub(c)
                                                       c.txtCec.Text = "001" : c.txtNombre.Text = "VENTAS" : Boton(c, 4)
                                                   End Sub)
                f.txtCc1.Text = "1101" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                Boton(f, 17)
                For Each strCta In {"1101 0001", "4101 0001"}
                    ' Each account is split into its two levels for txtCc1 and txtCc2. Enter on
                    ' txtCc3 then loads the account.
                    Dim niv = strCta.Split(" "c)
                    f.txtCc1.Text = niv(0) : f.txtCc2.Text = niv(1) : Tecla(f, f.txtCc3, Keys.Enter)
                    Al_Manejar(Of frmCnt_AsignarCec)(Sub(c)
                                                         ' Only center 001 exists at this point, so checking
                                                         ' item 0 assigns that center.
                                                         c.clbCec.SetItemChecked(0, True) : Boton(c, 1)
                                                     End Sub)
                    Boton(f, 19) : Boton(f, 8)
                Next
            End Sub)
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_CenCosto)("mnuRepCen_Click",
            Sub(f)
                ' The key is typed unpadded as "1", yet the form shows center 001.
                f.txtCc.Text = "1" : Tecla(f, f.txtCc, Keys.Enter)
                Assert.Equal("VENTAS", f.lblNomCec.Text)
                ' Initial 3,920 is the January closing of cash (2,460) plus sales (1,460).
                ' February has no debits on these accounts and one 400 credit from the deposit,
                ' giving 3,520.
                Assert.Equal({"3,920.00", "0.00", "400.00", "3,520.00"}, {f.lblIni.Text, f.lblDeb.Text, f.lblHab.Text, f.lblFin.Text})
                Boton(f, 4)
            End Sub)
        Assert.Equal("cyrCenCos", rpt().GetType.Name)
        Assert.Equal({"1101 0001", "4101 0001"}, Columna(rpt(), "aCta"))
        ' The final balances 2,060 + 1,460 add up to the 3,520 shown on the form.
        Assert.Equal({2060D, 1460D}, Numeros(rpt(), "aFin"))
    End Sub

    ' J54: la bitácora de seguridad del mes, de un usuario, impresa, y el resumen por usuario.
    <Fact> Public Sub J54_Consultar_seguridad()
        ' Counted before the form opens, so the comparisons below measure the log as it stood at
        ' that moment.
        Dim intReg = CInt(Valor(bd, "SELECT COUNT(*) FROM CntSeguridad"))
        Assert.True(intReg > 5)
        Dim rpt = Reporte()
        Dim rpt2 As Func(Of ReportDocument) = Nothing
        Con_Forma(Of frmCnt_ConsultaSeguridad)("mnuConsultarSeguridad_Click",
            Sub(f)
                Assert.Equal(intReg.ToString, f.lblReg.Text)
                f.txtUsu.Text = "9999" : Tecla(f, f.txtUsu, Keys.Enter)
                ' Filtering by user 9999 keeps the same count, so every counted row belongs to
                ' 9999.
                Assert.Equal(intReg.ToString, f.lblReg.Text)
                Boton(f, 4)
                ' A second capture is taken after the first print. This makes rpt2 receive the
                ' report printed by button 6, not the one from button 4.
                rpt2 = Reporte()
                Boton(f, 6)
            End Sub)
        Assert.Equal("cyrRepSeguridad", rpt().GetType.Name)
        Assert.Equal(intReg, rpt().Datos.Rows.Count)
        Assert.Contains("Usuario: 9999", CStr(rpt().Parametros("RangoFechas")))
        Assert.Equal("cyrRepUsuarios", rpt2().GetType.Name)
        Assert.Equal({"9999"}, Columna(rpt2(), "aUsu"))
        ' The summary counts one row more than intReg, so one row was added to CntSeguridad
        ' between the count and the summary.
        Assert.Equal({intReg + 1}, Numeros(rpt2(), "aReg").Select(Function(d) CInt(d)).ToArray)
    End Sub

    ' J55: la bitácora borrada hasta hoy; queda el registro del borrado.
    <Fact> Public Sub J55_Borrar_seguridad()
        Dim intReg = CInt(Valor(bd, "SELECT COUNT(*) FROM CntSeguridad"))
        ' Only the button is pressed, so the deletion uses the form's initial date.
        Con_Forma(Of frmCnt_BorrarSeguridad)("mnuBorrarSeguridad_Click", Sub(f) Boton(f, 2))
        Assert.Contains("Se borraron " & intReg & " registros de seguridad", Mensajes)
        ' After the deletion a single row remains, and its type is B.
        Assert.Equal("B", Valor(bd, "SELECT CntSeguridad_Tipo FROM CntSeguridad"))
        Assert.Equal("1", Valor(bd, "SELECT COUNT(*) FROM CntSeguridad"))
    End Sub
    ' J32: el reporte personalizado anual: movimientos de enero y febrero sin la apertura, por mes y su total.
    <Fact> Public Sub J32_Reporte_personalizado_anual()
        Reporte_personalizado()
        Assert.Equal("2", Valor(bd, "SELECT COUNT(*) FROM CntRep WHERE CntRep_Rep='001'"))
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_RepPerAnu2)("mnuRepPerAnu_Click",
            Sub(f)
                ' Typing "RES" narrows the grid to one report, 001.
                f.txtNombre.Text = "RES" : Assert.Equal("1", f.lblReg.Text)
                f.grdRepPer.CurrentRowIndex = 0 : Boton(f, 4)
            End Sub)
        Assert.Equal("cyrRepPerAnu", rpt().GetType.Name)
        Assert.Equal("RESULTADOS", modTitRep)
        Assert.Equal({"4101", "5101"}, Columna(rpt(), "aCta1"))
        ' January holds sales of 1,460 (300 + 1,160) and stationery of 250, with the PA opening
        ' left out. February is zero because the deposit touches neither 4101 nor 5101.
        Assert.Equal({1460D, 250D}, Numeros(rpt(), "Ene"))
        Assert.Equal({0D, 0D}, Numeros(rpt(), "Feb"))
        Assert.Equal({1460D, 250D}, Numeros(rpt(), "Tot"))
    End Sub

    ' J53: los días de venta registrados con sus pólizas PV; uno liberado.
    <Fact> Public Sub J53_Dias_registrados()
        Ventas_del_dia()
        ' The expected policy key is the type followed by the trimmed folio of the day-4 PV
        ' policy.
        Dim strPol = Valor(bd, "SELECT CONCAT(CntPol_Tip, TRIM(CntPol_Fol)) FROM CntPol WHERE CntPol_Tip='PV' AND DAY(CntPol_Fec)=4")
        Con_Forma(Of frmCnt_DiasRegVta)("mnuManDiaReg_Click",
            Sub(f)
                Assert.Equal("2", f.lblReg.Text)
                ' The view is read through a private field, since the form exposes no public
                ' property for it.
                Dim dav = CType(Campo(f, "davDia"), DataView)
                Assert.Equal({New Date(2026, 2, 3), New Date(2026, 2, 4)}, {dav(0)("aFec"), dav(1)("aFec")})
                Assert.Equal(strPol, dav(1)("aPol"))
                Assert.Equal("VENTA DEL DIA 4", dav(1)("aDescPol"))
                ' Releasing the first row, February 3, leaves one registered day.
                f.grdDia.CurrentRowIndex = 0 : Boton(f, 4)
                Assert.Equal("1", f.lblReg.Text)
            End Sub)
        Dim strVec = Valor(bd, "SELECT CntInterfase_Vector FROM CntInterfase WHERE CntInterfase_Clave='01'")
        ' Mid is 1-based, so this reads characters 34 and 35 of the stored vector. The module's
        ' copy must then equal the database row.
        Assert.Equal("01", Mid(strVec, 34, 2))
        Assert.Equal(strVec, modVecDia)
    End Sub

    ' J36: los conceptos activo total y capital contable asignados a sus cuentas, impresos, y la razón de
    ' activos totales a capital contable: (2,060 + 650) / 1,500.
    <Fact> Public Sub J36_Razones_financieras()
        Dim rpt = Reporte()
        Dim strRes = "", strCtas = "", decImp() As Decimal = Nothing
        Con_Forma(Of frmAnf_MenuPrincipal)("mnuRazFin_Click",
            Sub(f)
                Al_Manejar(Of frmAnf_AltaCtas2)(
                    Sub(c)
                        ' Each pair is concept key|account. The grid row is located by its aCve
                        ' value rather than a fixed index, and First throws if the key is absent.
                        For Each strPar In {"001|1", "016|3"}
                            Dim p = strPar.Split("|"c), dav = CType(Campo(c, "davCdx"), DataView)
                            c.grdCdx.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) dav(i)("aCve").ToString = p(0))
                            ' Setting CurrentRowIndex from code raises no Click, so the grid
                            ' handler is invoked by name before the account is typed.
                            Llamar(c, "grdCdx_Click")
                            c.txtCta.Text = p(1) : Tecla(c, c.txtCta, Keys.Enter)
                        Next
                        Boton(c, 4)
                    End Sub)
                Boton(f, 4)
                ' Registered before the ratio is chosen at the end of this lambda, so the values
                ' are captured when the ratio form opens.
                Al_Manejar(Of frmAnf_RazFin2)(
                    Sub(r)
                        strRes = r.lblRes.Text
                        Dim dav = CType(r.grdRf.DataSource, DataView)
                        strCtas = String.Join(",", Enumerable.Range(0, dav.Count).Select(Function(i) dav(i)("aCta").ToString.Trim))
                        decImp = Enumerable.Range(0, dav.Count).Select(Function(i) CDec(dav(i)("aImp"))).ToArray
                    End Sub)
                ' Index 11 in the list selects the total-assets-to-equity ratio the rest of this
                ' fact checks.
                f.lstRazFin.SelectedIndex = 11 : Boton(f, 2)
            End Sub)
        Assert.Equal("cyrCtas", rpt().GetType.Name)
        ' A subquery joins both concept descriptions into one value, so a single read checks 001
        ' and 016 together.
        Assert.Equal("ACTIVO|CAPITAL", Valor(bd, "SELECT CONCAT(TRIM(AnfCta_CtaDes),'|',(SELECT TRIM(AnfCta_CtaDes) FROM AnfCta WHERE AnfCta_Cve='016')) FROM AnfCta WHERE AnfCta_Cve='001'"))
        Assert.Equal("1,3", strCtas)
        ' Total assets are 2,060 cash + 650 bank = 2,710, and equity is 1,500. 2,710 / 1,500 =
        ' 1.8067, shown rounded as 1.81.
        Assert.Equal({2710D, 1500D}, decImp)
        Assert.Equal("1.81", strRes)
    End Sub
End Class

' Las reglas y los errores de estos reportes.
Public Class ReportesDiversosReglas
    ''' <summary>
    ''' No database field is kept here, so each fact reads modstrBDCnt directly.
    ''' </summary>
    Public Sub New()
        Preparar()
        Datos_Reportes()
    End Sub

    <Fact> Public Sub Saldos_por_dia_rango_invertido_y_cuenta_inexistente()
        Con_Forma(Of frmCnt_SalDia)("mnuRepSalDia_Click",
            Sub(f)
                ' February 1 after January 31 is an inverted range, which the form rejects when
                ' the account is entered.
                f.dtpFecIni.Value = New Date(2026, 2, 1) : f.dtpFecFin.Value = New Date(2026, 1, 31)
                f.txtCta.Text = "1101 0001" : Tecla(f, f.txtCta, Keys.Enter)
                Assert.Contains("La fecha inicial no puede ser mayor a la fecha final", Mensajes)
                f.dtpFecFin.Value = New Date(2026, 2, 28)
                ' 1199 is not in the catalog, so the error shows on the field instead of in a
                ' message.
                f.txtCta.Text = "1199 0001" : Tecla(f, f.txtCta, Keys.Enter)
                Assert.Equal("No existe la cuenta", f.ErrorProv.GetError(f.txtCta))
                ' 5101 0002 yields the no-movements message for February, and print button 4 stays
                ' disabled afterwards.
                f.txtCta.Text = "5101 0002" : Tecla(f, f.txtCta, Keys.Enter)
                Assert.Contains("La Cuenta no tiene movimientos en el rango de fechas", Mensajes)
                Assert.False(f.tbaPrincipal.Buttons(4).Enabled)
            End Sub)
    End Sub

    <Fact> Public Sub Centro_de_costo_inexistente_o_sin_cuentas()
        Con_Forma(Of frmCnt_AltaCenCosto)("mnuAltCenCos_Click", Sub(f)
                                                                    ' Center 002 is created with no accounts assigned,
                                                                    ' so the report later hits the no-accounts rule.
                                                                    f.txtCec.Text = "002" : f.txtNombre.Text = "ADMON" : Boton(f, 4)
                                                                End Sub)
        Con_Forma(Of frmCnt_CenCosto)("mnuRepCen_Click",
            Sub(f)
                f.txtCc.Text = "9" : Tecla(f, f.txtCc, Keys.Enter)
                Assert.Equal("No existe el centro de costo", f.ErrorProv.GetError(f.txtCc))
                f.txtCc.Text = "2" : Tecla(f, f.txtCc, Keys.Enter)
                Assert.Contains("El centro de costo no tiene cuentas asignadas", Mensajes)
                Assert.False(f.tbaPrincipal.Buttons(4).Enabled)
            End Sub)
    End Sub

    <Fact> Public Sub Seguridad_rango_invertido_usuario_sin_registros_y_fecha_futura()
        Con_Forma(Of frmCnt_ConsultaSeguridad)("mnuConsultarSeguridad_Click",
            Sub(f)
                ' An initial date of tomorrow is later than the final date, so printing is
                ' refused.
                f.dtpFecIni.Value = Today.AddDays(1) : Boton(f, 4)
                Assert.Contains("La fecha inicial no puede ser mayor a la fecha final", Mensajes)
                f.dtpFecIni.Value = Today : f.txtUsu.Text = "0001" : Tecla(f, f.txtUsu, Keys.Enter)
                Assert.Equal("0", f.lblReg.Text)
                ' User 0001 has no rows, so the counter drops to 0 and the error is placed on the
                ' user field.
                Assert.StartsWith("No existen registros del usuario", f.ErrorProv.GetError(f.txtUsu))
            End Sub)
        Con_Forma(Of frmCnt_BorrarSeguridad)("mnuBorrarSeguridad_Click",
            Sub(f)
                ' Any date after today is rejected before anything is deleted.
                f.dtpFecha.Value = Today.AddDays(1) : Boton(f, 2)
                Assert.Contains("La fecha no puede ser mayor a la fecha actual", Mensajes)
                f.dtpFecha.Value = Today.AddDays(-1) : Boton(f, 2)
                ' Yesterday has no rows, because every log row was written today by the setup. The
                ' closing check confirms nothing was deleted.
                Assert.Contains("No existen registros de seguridad hasta el " & Today.AddDays(-1).ToShortDateString, Mensajes)
            End Sub)
        Assert.NotEqual("0", Valor(modstrBDCnt, "SELECT COUNT(*) FROM CntSeguridad"))
    End Sub
    <Fact> Public Sub Dia_de_venta_ya_registrado_se_avisa_y_cuenta_de_razon_inexistente()
        Ventas_del_dia()
        ' The No answer is queued before posting, so it answers the duplicate-date question. The
        ' third PV policy is not created and the count stays at 2.
        Respuestas.Enqueue(DialogResult.No)
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                f.dtpFecha.Value = New Date(2026, 2, 4)
                Poliza(f, "PV", "OTRA VENTA", "1101 0001|VENTA|50|0", "4101 0001|VENTA||50")
            End Sub)
        Assert.Contains("Esta fecha de venta ya fué registrada." & vbCr & "Desea crear otra póliza de venta?.", Mensajes)
        Assert.Equal("2", Valor(modstrBDCnt, "SELECT COUNT(*) FROM CntPol WHERE CntPol_Tip='PV'"))
        Dim strErr = ""
        Con_Forma(Of frmAnf_MenuPrincipal)("mnuRazFin_Click",
            Sub(f)
                Al_Manejar(Of frmAnf_AltaCtas2)(Sub(c)
                                                    c.grdCdx.CurrentRowIndex = 0 : Llamar(c, "grdCdx_Click")
                                                    ' 1999 is not an account, so concept 001 stays
                                                    ' unlinked. COALESCE turns its NULL account into an
                                                    ' empty string for the comparison.
                                                    c.txtCta.Text = "1999" : Tecla(c, c.txtCta, Keys.Enter)
                                                    strErr = c.ErrorProv.GetError(c.txtCta)
                                                End Sub)
                Boton(f, 4)
            End Sub)
        Assert.Equal("No existe la cuenta contable", strErr)
        Assert.Equal("", Valor(modstrBDCnt, "SELECT COALESCE(AnfCta_CtaCnt,'') FROM AnfCta WHERE AnfCta_Cve='001'"))
    End Sub
    ' J51: en el reporte 002, un renglón de cuenta con el mayor incompleto (41) no se graba, y uno en el último
    ' orden (999) se graba sin fallar.
    <Fact> Public Sub J51_Mayor_incompleto_no_se_graba_y_orden_999()
        Reporte_personalizado()
        Con_Forma(Of frmCnt_CrearRepPer)("mnuCrearRepPer_Click",
            Sub(f)
                f.txtRep.Text = "002" : Boton(f, 6)
                ' The incomplete 41 is rejected and saves no row.
                f.cmbOrd.SelectedIndex = 0 : f.cmbReg1.SelectedIndex = 0 : f.txtCc1.Text = "41" : Boton(f, 10)
                ' Order index 999 still saves, so only the row "999 4101" remains under 002.
                f.cmbOrd.SelectedIndex = 999 : f.cmbReg1.SelectedIndex = 0 : f.txtCc1.Text = "4101" : Boton(f, 10)
            End Sub)
        Assert.Equal({"999 4101"}, Filas(modstrBDCnt, "SELECT CONCAT(CntRep_Ord, ' ', RTRIM(CntRep_Cta1)) FROM CntRep WHERE CntRep_Rep='002'"))
    End Sub

    ' J31: en el reporte 002 de enero, el renglón 5101 01 (clave que no se consulta) sale en cero, no con el
    ' saldo de ventas del renglón anterior.
    <Fact> Public Sub J31_Clave_no_consultada_sale_en_cero()
        Reporte_personalizado()
        Con_Forma(Of frmCnt_CrearRepPer)("mnuCrearRepPer_Click",
            Sub(f)
                f.txtRep.Text = "002" : Boton(f, 6)
                f.cmbOrd.SelectedIndex = 0 : f.cmbReg1.SelectedIndex = 0 : f.txtCc1.Text = "4101" : Boton(f, 10)
                ' The second row carries the extra level 01. Its amount must come out as 0, not
                ' the 1,460 from the sales row above it.
                f.cmbOrd.SelectedIndex = 1 : f.cmbReg1.SelectedIndex = 0 : f.txtCc1.Text = "5101" : f.txtCc2.Text = "01" : Boton(f, 10)
            End Sub)
        Dim rpt As ReportDocument = Nothing
        Con_Forma(Of frmCnt_ImpRepPer2)("mnuRepPers_Click",
            Sub(f)
                ' Index 0 selects January, the month that holds the 1,460 of sales.
                f.cmbMes.SelectedIndex = 0
                f.txtNombre.Text = "VAC" : f.grdRepPer.CurrentRowIndex = 0
                ' Contabilidad.Imprimir returns the report directly, so no capture is set up ahead
                ' of it.
                rpt = Contabilidad.Imprimir(f, 4)
            End Sub)
        Assert.Equal({1460D, 0D}, Numeros(rpt, "aTot1"))
    End Sub

    <Fact> Public Sub Reporte_anual_sin_reporte_elegido_o_sin_renglones()
        Reporte_personalizado()
        Con_Forma(Of frmCnt_RepPerAnu2)("mnuRepPerAnu_Click",
            Sub(f)
                ' "NADA" matches no report, so no grid row is selected when printing.
                f.txtNombre.Text = "NADA" : Boton(f, 4)
                Assert.Contains("Debe seleccionar el reporte a imprimir", Mensajes)
                ' "VAC" narrows the grid to report 002, which exists but has no rows.
                f.txtNombre.Text = "VAC" : f.grdRepPer.CurrentRowIndex = 0 : Boton(f, 4)
                Assert.Contains("El reporte no tiene renglones", Mensajes)
            End Sub)
    End Sub
End Class
