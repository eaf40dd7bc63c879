' Reglas y errores de los catálogos, parámetros y mantenimiento de pólizas: cada error inocente se niega con el
' mensaje de su forma y no graba nada.
Public Class ReglasCatalogos
    ''' <summary>
    ''' Connection string copied once in the constructor from modstrBDCnt after Preparar has run;
    ''' every Valor query and every Cuantos count in the class reads through it.
    ''' </summary>
    Private ReadOnly bd As String

    ''' <summary>
    ''' xUnit builds a new instance for each test, so Preparar, the modCnx value and the bd copy are
    ''' set again before every test runs.
    ''' </summary>
    Public Sub New()
        Preparar()
        modCnx = "0"
        bd = modstrBDCnt
    End Sub

    ''' <summary>
    ''' Returns COUNT(*) as text through Valor. strTabla is placed into the SQL as written, so
    ''' callers can add a filter after the table name, as in "CntCat WHERE CntCat_Clave = '1102
    ''' 0001'".
    ''' </summary>
    Private Function Cuantos(ByVal strTabla As String) As String
        Return Valor(bd, "SELECT COUNT(*) FROM " & strTabla)
    End Function

    ' Descripción vacía (y en tipos de póliza, clasificación SAT sin elegir; en prototipos, tipo vacío): se niega.
    <Fact> Public Sub Entradas_vacias_de_los_catalogos()
        ' Errors are gathered in the order the forms open, and the final assertion compares them
        ' in that same order. The tipos de póliza form adds three entries, so seven are expected
        ' in all.
        Dim errores As New List(Of String)
        Con_Forma(Of frmCnt_AltaConc)("mnuAltaConc_Click",
            Sub(f)
                ' Only the clave is typed before the button is pressed, so the description is the
                ' field that must hold the error.
                f.txtCon.Text = "003" : Boton(f, 8) : errores.Add(f.ErrorProv.GetError(f.txtDesc))
            End Sub)
        Con_Forma(Of frmCnt_AltaTipo)("mnuAltTipPol_Click",
            Sub(f)
                f.txtTip.Text = "IN" : Boton(f, 4)
                ' One button press is read three times: the description, then both SAT combos,
                ' which are expected to say "Seleccione una opción".
                errores.AddRange({f.ErrorProv.GetError(f.txtDesc), f.ErrorProv.GetError(f.cmbTipSat), f.ErrorProv.GetError(f.cmbTraSat)})
            End Sub)
        Con_Forma(Of frmCnt_AltaCenCosto)("mnuAltCenCos_Click",
            Sub(f)
                f.txtCec.Text = "003" : Boton(f, 4) : errores.Add(f.ErrorProv.GetError(f.txtNombre))
            End Sub)
        Con_Forma(Of frmCnt_AltaRepPer)("mnuAltaRepPer_Click",
            Sub(f)
                f.txtRep.Text = "003" : Boton(f, 8) : errores.Add(f.ErrorProv.GetError(f.txtDesc))
            End Sub)
        Con_Forma(Of frmCnt_AltaPolPro)("mnuAltaPolProt_Click",
            Sub(f)
                ' The prototipo gets a clave and a description but no type, so the error is
                ' expected on txtTipPol instead.
                f.txtPol.Text = "003" : f.txtDesc.Text = "SIN TIPO" : Boton(f, 8) : errores.Add(f.ErrorProv.GetError(f.txtTipPol))
            End Sub)
        Assert.Equal({"Este campo requiere información", "Este campo requiere información", "Seleccione una opción", "Seleccione una opción",
                      "Este campo requiere información", "Este campo requiere información", "Este campo requiere información"}, errores)
        ' CntTipPol is expected to hold one row. That row is already there before the test (the PA
        ' row the next test reads), so the refused IN added nothing.
        Assert.Equal({"0", "1", "0", "0", "0"}, {Cuantos("CntCon"), Cuantos("CntTipPol"), Cuantos("CntCec"), Cuantos("CntRepCat"), Cuantos("CntProCat")})
    End Sub

    ' Claves y datos inválidos de los catálogos del SAT: nivel, longitud de clave, descripción del banco.
    <Fact> Public Sub Entradas_invalidas_de_los_catalogos_SAT()
        Dim errores As New List(Of String)
        Con_Forma(Of frmCnt_AltaSatCat)("mnuCeCtaCnt_Click",
            Sub(f)
                ' Level "3" falls outside the allowed values (blank, 1 or 2), so the form refuses
                ' it.
                f.txtCve.Text = "101.01" : f.txtDesc.Text = "CAJA" : f.txtNiv.Text = "3" : Boton(f, 8) : errores.Add(f.ErrorProv.GetError(f.txtNiv))
            End Sub)
        Con_Forma(Of frmCnt_AltaSatMon)("mnuCeMon_Click",
            Sub(f)
                ' No button is pressed here. Enter on the clave runs the check, and "US" is one
                ' character short of the three the message asks for.
                f.txtCve.Text = "US" : Tecla(f, f.txtCve, Keys.Enter) : errores.Add(f.ErrorProv.GetError(f.txtCve))
            End Sub)
        Con_Forma(Of frmCnt_AltaSatBan)("mnuBan_Click",
            Sub(f)
                ' A clave and a name are given but the second description is empty, so the error
                ' is read from txtDesc2.
                f.txtCve.Text = "002" : f.txtDesc.Text = "BANAMEX" : Boton(f, 8) : errores.Add(f.ErrorProv.GetError(f.txtDesc2))
            End Sub)
        Con_Forma(Of frmCnt_AltaSatMetPag)("mnuCeMetPag_Click",
            Sub(f)
                ' Same Enter-driven check as the currency form; a one-character clave fails the
                ' two-character rule.
                f.txtCve.Text = "1" : Tecla(f, f.txtCve, Keys.Enter) : errores.Add(f.ErrorProv.GetError(f.txtCve))
            End Sub)
        ' The messages are compared verbatim, including "der de" and the double space, so any
        ' change in the forms' wording breaks this assertion.
        Assert.Equal({"Nivel inválido. Sólo se permite: espacio, 1 o 2", "Debe ser der de 3 caracteres", "Este campo requiere información",
                      "Clave inválida.  Debe ser de 2."}, errores)
        Assert.Equal({"0", "0", "0"}, {Cuantos("CntCatSat"), Cuantos("CntCatMon"), Cuantos("ChpSatBan")})
    End Sub

    ' Una clave que ya existe se lee para cambiarla: grabarla no la duplica.
    <Fact> Public Sub Clave_existente_se_cambia_no_se_duplica()
        Con_Forma(Of frmCnt_AltaTipo)("mnuAltTipPol_Click",
            Sub(f)
                ' Typing an existing clave loads its record, which the next line proves by reading
                ' the stored description before anything is edited.
                f.txtTip.Text = "PA"
                Assert.Equal("SALDOS INICIALES", f.txtDesc.Text)
                f.txtDesc.Text = "APERTURA" : Boton(f, 4)
            End Sub)
        ' COUNT and MIN are joined into one string: "1|APERTURA" shows there is a single PA row
        ' and that it carries the new name.
        Assert.Equal("1|APERTURA", Valor(bd, "SELECT CONCAT(COUNT(*),'|',MIN(CntTipPol_Nombre)) FROM CntTipPol WHERE CntTipPol_Clave='PA'"))
    End Sub

    ' Cuentas: sin su nivel superior, con código SAT que no existe, borrar una con subcuentas o con movimientos se
    ' niegan; una subcuenta sin movimientos se borra. Un tipo de póliza usado no se borra.
    <Fact> Public Sub Reglas_de_las_cuentas()
        ' The catalog and January pólizas supply accounts that have subaccounts and an account
        ' with movements, which the delete refusals below need.
        Alta_Catalogo()
        Alta_Polizas()
        Con_Forma(Of frmCnt_AltaCtaContab)("mnuAltaCtaContab_Click",
            Sub(f)
                ' 1201 has no parent mayor, which yields the "estructura jerárquica" message.
                f.txtCc1.Text = "1201" : Tecla(f, f.txtCc2, Keys.Enter)
                ' Code 999.99 does not exist in the SAT catalog, so the error appears on txtCodAgr
                ' before anything is saved.
                Cuenta(f, "1103", "DEUDORES", "999.99")
                Assert.Equal("No existe código agrupador en catálogo del SAT.", f.ErrorProv.GetError(f.txtCodAgr))
                Boton(f, 10)
                ' Account "1" has subaccounts, so its delete is refused.
                f.txtCc1.Text = "1" : Tecla(f, f.txtCc1, Keys.Enter) : Boton(f, 12)
                ' 1102 0001 carries movements from the pólizas, so it survives (count 1 below).
                f.txtCc1.Text = "1102" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter) : Boton(f, 12)
                ' 5101 0002 has no movements, so this delete goes through.
                f.txtCc1.Text = "5101" : f.txtCc2.Text = "0002" : Tecla(f, f.txtCc3, Keys.Enter) : Boton(f, 12)
            End Sub)
        Assert.Contains(Mensajes, Function(m) m.StartsWith("No existe la estructura jerárquica"))
        Assert.Contains(Mensajes, Function(m) m.StartsWith("No se permite la baja de esta cuenta contable " & vbCr & "1 ") AndAlso m.EndsWith("Tiene subcuentas. "))
        Assert.Contains(Mensajes, Function(m) m.Contains("La subcuenta 1102 0001") AndAlso m.EndsWith("Tiene movimientos en cardex. "))
        ' Nothing means none of the three keys exists: 1201 and 1103 were never saved, and 5101
        ' 0002 was deleted.
        Assert.Equal(Nothing, Valor(bd, "SELECT CntCat_Clave FROM CntCat WHERE CntCat_Clave IN ('1201','1103','5101 0002')"))
        Assert.Equal("1", Cuantos("CntCat WHERE CntCat_Clave = '1102 0001'"))
        Con_Forma(Of frmCnt_AltaTipo)("mnuAltTipPol_Click",
            Sub(f)
                ' DI is used by the captured pólizas, so deleting it must be refused and the row
                ' must remain.
                f.txtTip.Text = "DI" : Boton(f, 8)
            End Sub)
        Assert.Contains("El registro está relacionado", Mensajes)
        Assert.Equal("1", Cuantos("CntTipPol WHERE CntTipPol_Clave = 'DI'"))
    End Sub

    ' Parámetros: cuenta de mayor que no existe, cuenta DIOT y presupuesto a nivel de mayor,
    ' tipo de cambio con dos puntos, mes sin elegir y RFC vacío.
    <Fact> Public Sub Reglas_de_los_parametros()
        Alta_Catalogo()
        ' Typing the key is enough to raise the "No existe la cuenta de mayor 9999" message.
        Con_Forma(Of frmCnt_ManCtaRes2)("mnuManCtaRes_Click", Sub(f) f.txtCc1.Text = "9999")
        Con_Forma(Of frmCnt_ManCtaDiot)("mnuManCtaDiot_Click",
            Sub(f)
                ' 1102 is a mayor, and Enter on the second segment triggers the mayor-level
                ' refusal; 5101 below yields the same message from the budget grid.
                f.txtCc1.Text = "1102" : Tecla(f, f.txtCc2, Keys.Enter)
            End Sub)
        Con_Forma(Of frmCnt_AltaPresup)("mnuAltPre_Click",
            Sub(f)
                f.txtCta.Text = "5101" : f.grdCuenta.CurrentRowIndex = 0 : Llamar(f, "grdCuenta_Click")
            End Sub)
        Dim strTc As String = ""
        Con_Forma(Of frmCnt_Tc)("mnuTipCam_Click",
            Sub(f)
                ' Two decimal points make the text invalid, so the value is reset to "1.0000".
                f.txt01.Text = "18.5.1" : Llamar(f, "txt01_LostFocus") : strTc = f.txt01.Text
            End Sub)
        Dim strMes As String = "", strRfc As String = ""
        Con_Forma(Of frmCnt_ManPeriodo)("mnuManPer_Click",
            Sub(f)
                ' SelectedIndex -1 leaves the month unchosen, so the save is refused.
                f.cmbMes.SelectedIndex = -1 : Boton(f, 2) : strMes = f.ErrorProv.GetError(f.cmbMes)
            End Sub)
        Con_Forma(Of frmCnt_DatGrl)("mnuManGrl_Click",
            Sub(f)
                ' The domicile is changed alongside the empty RFC, and the last query shows it was
                ' not saved.
                f.txtRfc.Text = "" : f.txtDom.Text = "OTRO" : Boton(f, 2) : strRfc = f.ErrorProv.GetError(f.txtRfc)
            End Sub)
        Assert.Contains("No existe la cuenta de mayor 9999", Mensajes)
        For Each strCta In {"1102 BANCOS", "5101 GASTOS DE ADMINISTRACION"}
            Assert.Contains(Mensajes, Function(m) m.StartsWith("No se permiten movimientos a nivel cuenta de mayor.") AndAlso m.Contains(strCta))
        Next
        Assert.Equal("1.0000", strTc)
        Assert.Equal("Seleccione el mes de operación", strMes)
        Assert.Equal("Este campo requiere información", strRfc)
        ' "01||0" means the period stayed 01, the domicile stayed empty and CntDot got no rows.
        Assert.Equal("01||0", Valor(bd, "SELECT CONCAT(CntPrm_Per,'|',CntPrm_Dom,'|',(SELECT COUNT(*) FROM CntDot)) FROM CntPrm"))
    End Sub

    ' Tipo de cambio borrado o con letras: queda en 1 y se graba; el que ya muestra separador de miles se conserva.
    <Fact> Public Sub Tipo_de_cambio_borrado_o_con_letras_queda_en_1()
        Dim v As New List(Of String)
        Con_Forma(Of frmCnt_Tc)("mnuTipCam_Click",
            Sub(f)
                ' The second LostFocus must leave the already formatted "1,234.5000" as it is
                ' rather than treat the comma as letters.
                f.txt01.Text = "1234.5" : Llamar(f, "txt01_LostFocus") : Llamar(f, "txt01_LostFocus")
                f.txt02.Text = "17.25" : Llamar(f, "txt02_LostFocus")
                f.txt02.Text = "" : Llamar(f, "txt02_LostFocus")
                f.txt03.Text = "abc" : Llamar(f, "txt03_LostFocus")
                v.AddRange({f.txt01.Text, f.txt02.Text, f.txt03.Text})
                Boton(f, 2)
            End Sub)
        ' The screen shows four decimals, while the table stores five.
        Assert.Equal({"1,234.5000", "1.0000", "1.0000"}, v)
        Assert.Equal("1234.50000|1.00000|1.00000", Valor(bd, "SELECT CONCAT(CntPrm_Tc01,'|',CntPrm_Tc02,'|',CntPrm_Tc03) FROM CntPrm"))
    End Sub

    ' Pólizas: la que escribió otro módulo (Compras) no se cancela ni se borra aquí; sin póliza elegida no se borra nada.
    <Fact> Public Sub Reglas_de_las_polizas()
        Alta_Catalogo()
        Alta_Polizas()
        ' Marking the póliza as written by COM is what makes both the cancel and the delete forms
        ' refuse it.
        Consultar(bd, "UPDATE CntPol SET CntPol_Erp = 'COM' WHERE CntPol_Clave = 'DI01000001'")   ' como la graba Compras
        Con_Forma(Of frmCnt_ManCancPol)("mnuManCancPol_Click",
            Sub(f)
                f.grdPol.CurrentRowIndex = 0 : Boton(f, 2)
            End Sub)
        Con_Forma(Of frmCnt_BorPol)("mniBorPol_Click",
            Sub(f)
                f.grdPol.CurrentRowIndex = 0 : Boton(f, 2)
            End Sub)
        Con_Forma(Of frmCnt_ManPeriodo)("mnuManPer_Click",
            Sub(f)
                ' The period moves to another month before the delete form is pressed with no
                ' póliza chosen.
                f.cmbMes.SelectedIndex = 2 : Boton(f, 2)
            End Sub)
        Con_Forma(Of frmCnt_BorPol)("mniBorPol_Click", Sub(f) Boton(f, 2))
        Assert.Contains("Esta poliza fué creada desde Compras." & vbCr & "Debe cancelar el documento en compras.", Mensajes)
        Assert.Contains("Esta poliza fué creada desde Compras." & vbCr & "Debe borrar el documento en Compras.", Mensajes)
        Assert.Contains("Debe seleccionar la póliza para borrar ", Mensajes)
        ' Two pólizas, four movements and the debit sum remain, so nothing was cancelled or
        ' deleted.
        Assert.Equal("2|4|1410.00", Valor(bd, "SELECT CONCAT((SELECT COUNT(*) FROM CntPol),'|',COUNT(*),'|',SUM(CntCdx_Deb)) FROM CntCdx"))
    End Sub

    ' Un usuario nuevo abre los listados con los catálogos vacíos: ningún mensaje de error.
    <Fact> Public Sub Listados_vacios_abren_sin_error()
        For Each strMenu In {"mnuRepCatCue_Click", "mnuRepCatCen_Click", "mnuRepCatConPol_Click", "mnuRepPer_Click", "mnuRepPolProt_Click",
                             "mnuManCancPol_Click", "mniBorPol_Click", "mnuAltaCtaContab_Click", "mnuAltPre_Click"}
            ' Menu blocks while a form is shown, so this WinForms timer closes every visible
            ' frmCnt_ form every 100 ms and lets Menu return.
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   ' The list is copied first because closing a form changes
                                   ' Application.OpenForms during the loop.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       If f.Visible AndAlso f.Name.StartsWith("frmCnt_") Then f.Close()
                                   Next
                               End Sub
            t.Start()
            Menu(strMenu)
            ' Each timer is disposed so it cannot close the form of the next menu.
            t.Dispose()
        Next
        ' Any message from any listing fails the test.
        Assert.Empty(Mensajes)
    End Sub
End Class
