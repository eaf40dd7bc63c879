Imports CrystalDecisions.CrystalReports.Engine
Imports System.Linq

' Las reglas en que descansan los reportes, sobre los datos de Contabilidad (tests/Captura.vb): saldos llevados de la
' apertura y de mes a mes, rangos invertidos, cuentas y reportes inexistentes rechazados con el mensaje de la forma.
<Collection("Contabilidad")>
Public Class ReportesReglas
    Public Sub New()
        modMesOpe = "01" : Mensajes.Clear()
    End Sub

    ' Balanza (J17): enero empieza con la apertura (60,000) y termina en 68,000; febrero empieza donde acabó enero.
    <Fact> Public Sub Balanza_lleva_los_saldos_de_la_apertura_y_de_mes_a_mes()
        Dim lbl As New List(Of String)
        For Each strMes In {"01", "02"}
            modMesOpe = strMes
            Contabilidad.Menu_Abrir(Of frmCnt_BalCom)("mnuRepBalCom_Click", Sub(f) lbl.AddRange({f.lblDeb1.Text, f.lblDeb3.Text}))
        Next
        Assert.Equal({"60,000.00", "68,000.00", "68,000.00", "71,000.00"}, lbl)
    End Sub

    ' Relación de auxiliares (J26) de Bancos: el final de enero (47,000) es el inicial de febrero.
    <Fact> Public Sub Relacion_de_auxiliares_lleva_el_saldo_de_enero_a_febrero()
        Dim lbl As New List(Of String)
        For Each strMes In {"01", "02"}
            modMesOpe = strMes
            Contabilidad.Menu_Abrir(Of frmCnt_RelAuxUno)("mnuRelAux_Click",
                Sub(f)
                    Dim dav = CType(Campo(f, "davCta"), DataView)
                    f.grdCta.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) CStr(dav(i)("aCta")).Trim = "1102")
                    lbl.AddRange({f.lblIni.Text, f.lblFin.Text})
                End Sub)
        Next
        Assert.Equal({"50,000.00", "47,000.00", "47,000.00", "50,000.00"}, lbl)
    End Sub

    ' Relación de auxiliares (J26): de 2026 a 2025 (sin cuentas) y luego a 2024, que no tiene base: sigue en 2025, y
    ' el catálogo que abre su menú es el de 2025.
    <Fact> Public Sub Relacion_de_auxiliares_sigue_en_el_año_mostrado_si_el_elegido_no_tiene_base()
        Dim v As New List(Of String)
        Borrar_Bases("BDCnt_000001_2025", "BDCnt_000001_2024")
        Contabilidad.Crear_Base("BDCnt_000001_2025", "BDCnt")
        Try
            Contabilidad.Menu_Abrir(Of frmCnt_RelAuxUno)("mnuRelAux_Click",
                Sub(f)
                    f.cmbAno.SelectedItem = "2025" : f.cmbAno.SelectedItem = "2024"
                    v.AddRange({f.ErrorProv.GetError(f.cmbAno), f.lblAno.Text})
                    Dialogo(Of frmCnt_CatCtaDesMay)(f, "cmnuConCatCta_Click", Sub(c) v.Add(c.lblReg.Text))
                End Sub)
        Finally
            Borrar_Bases("BDCnt_000001_2025")
        End Try
        Assert.Equal({"No existe la Base de Datos", "2025", "0"}, v)
    End Sub

    ' Una cuenta de mayor que no existe se señala en el rango de cuentas del libro mayor (J16) y de la balanza (J17).
    <Fact> Public Sub Cuenta_de_mayor_inexistente_se_senala()
        Dim v As New List(Of String)
        Contabilidad.Menu_Abrir(Of frmCnt_LibroMayor)("mnuLibMay_Click",
            Sub(f)
                f.txtMay1.Text = "9999" : v.Add(f.ErrorProv.GetError(f.txtMay1))
                f.txtMay1.Text = "1101" : v.Add(f.ErrorProv.GetError(f.txtMay1))
            End Sub)
        Contabilidad.Menu_Abrir(Of frmCnt_BalCom)("mnuRepBalCom_Click",
            Sub(f)
                f.txtMay1.Text = "9999" : v.Add(f.ErrorProv.GetError(f.txtMay1))
            End Sub)
        Assert.Equal({"No existe la cuenta", "", "No existe la cuenta"}, v)
    End Sub

    ' La cuenta que no existe no se asigna a un concepto de las razones financieras (J36).
    <Fact> Public Sub Concepto_de_razon_con_cuenta_inexistente_se_rechaza()
        Dim strErr = ""
        Contabilidad.Abrir(Of frmAnf_AltaCtas2)(
            Sub(f)
                f.grdCdx.CurrentRowIndex = 0 : Llamar(f, "grdCdx_Click")
                f.txtCta.Text = "9999 0001" : Contabilidad.Tecla(f, "txtCta")
                strErr = f.ErrorProv.GetError(f.txtCta)
                f.Close()
            End Sub)
        Contabilidad.Menu_Abrir(Of frmAnf_MenuPrincipal)("mnuRazFin_Click", Sub(f) Boton(f, 4))
        Assert.Equal("No existe la cuenta contable", strErr)
        Assert.Equal(0, Consultar(modstrBDCnt, "SELECT * FROM AnfCta WHERE AnfCta_CtaCnt = '9999 0001'").Rows.Count)
    End Sub

    ' Un rango de meses invertido se endereza: el mes final no queda antes del inicial (diario J15, auxiliares J25).
    <Fact> Public Sub Rango_de_meses_invertido_se_endereza()
        Dim v As New List(Of String)
        Contabilidad.Menu_Abrir(Of frmCnt_DiarioGrl)("mnuRepDiaGrl_Click",
            Sub(f)
                f.cmbMes2.SelectedIndex = 1 : f.cmbMes1.SelectedIndex = 1 : f.cmbMes2.SelectedIndex = 0
                v.AddRange({f.cmbMes1.Text, f.cmbMes2.Text})
            End Sub)
        Contabilidad.Menu_Abrir(Of frmCnt_AuxUno)("mnuRepAux_Click",
            Sub(f)
                f.cmbMes2.SelectedIndex = 1 : f.cmbMes1.SelectedIndex = 1 : f.cmbMes2.SelectedIndex = 0
                v.AddRange({f.cmbMes1.Text, f.cmbMes2.Text})
            End Sub)
        Assert.Equal({"02", "02", "02", "02"}, v)
    End Sub

    ' Movimientos por cuenta (J29) con la fecha inicial después de la final: ninguno.
    <Fact> Public Sub Rango_de_fechas_invertido_no_da_movimientos()
        Dim v As New List(Of String)
        Contabilidad.Menu_Abrir(Of frmCnt_RepMovPorCta)("mnuRepMovCta_Click",
            Sub(f)
                f.dtpFechaFin.Value = New Date(2026, 1, 31) : f.dtpFechaIni.Value = New Date(2026, 2, 28)
                Boton(f, 6)
                v.AddRange({f.lblReg.Text, f.lblDeb.Text, f.lblHab.Text})
            End Sub)
        Assert.Equal({"0", "0.00", "0.00"}, v)
    End Sub

    ' Movimientos por cuenta (J29): Exhibir todo antes de exhibir los movimientos no deja imprimir la vista vacía, y los
    ' movimientos se exhiben después.
    <Fact> Public Sub Exhibir_todo_antes_de_los_movimientos_deja_exhibirlos()
        Dim v As New List(Of String), bolImp = True
        Contabilidad.Menu_Abrir(Of frmCnt_RepMovPorCta)("mnuRepMovCta_Click",
            Sub(f)
                Boton(f, 2)
                bolImp = f.tbaPrincipal.Buttons(4).Enabled
                Boton(f, 6)
                v.AddRange({f.lblReg.Text, f.lblDeb.Text, f.lblHab.Text})
            End Sub)
        Assert.False(bolImp)
        Assert.Equal({"12", "78,000.00", "78,000.00"}, v)
    End Sub

    ' Auxiliar de una cuenta sin movimientos (Resultado del ejercicio): no hay qué imprimir.
    <Fact> Public Sub Auxiliar_sin_movimientos_no_imprime()
        Dim bolImp = True
        Contabilidad.Menu_Abrir(Of frmCnt_AuxUno)("mnuRepAux_Click",
            Sub(f)
                f.txtCta.Text = "3102 0001"
                bolImp = f.tbaPrincipal.Buttons(4).Enabled
            End Sub)
        Assert.False(bolImp)
    End Sub

    ' Resumen (J24) sólo de las pólizas descuadradas: no hay ninguna y no se imprime.
    <Fact> Public Sub Resumen_sin_polizas_descuadradas_no_imprime()
        Contabilidad.Menu_Abrir(Of frmCnt_ConsultarPolsRes)("mnuPolRes_Click",
            Sub(f)
                f.chkPolDif.Checked = True
                Boton(f, 4)
            End Sub)
        Assert.Equal({"Debe seleccionar la póliza a imprimir "}, Mensajes)
    End Sub

    ' Un reporte personalizado que no existe se rechaza en su diseñador (J51) y en el comparativo (J33).
    <Fact> Public Sub Reporte_personalizado_inexistente_se_rechaza()
        Dim strErr = ""
        Contabilidad.Menu_Abrir(Of frmCnt_CrearRepPer)("mnuCrearRepPer_Click", Sub(f) f.txtRep.Text = "999")
        Contabilidad.Menu_Abrir(Of frmCnt_RepCompAnual)("mnuRepCompAnual_Click",
            Sub(f)
                f.txtRep.Text = "999"
                strErr = f.ErrorProv.GetError(f.txtRep)
                Assert.False(f.tbaPrincipal.Buttons(6).Enabled)
            End Sub)
        Assert.Equal({"No existe el reporte 999"}, Mensajes)
        Assert.Equal("No existe el reporte", strErr)
    End Sub
End Class
