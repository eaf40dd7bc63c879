Imports CrystalDecisions.CrystalReports.Engine

' Ayudas de las pruebas de J33, J33a, J34 y J35.
Public Module AyudasPresupuestos
    ' El presupuesto mensual y anual de una cuenta con su forma (J08).
    Public Sub Presupuesto(ByVal strCta As String, ByVal strMes As String, ByVal strAnu As String)
        Con_Forma(Of frmCnt_AltaPresup)("mnuAltPre_Click",
            Sub(f)
                f.txtCta.Text = strCta : f.grdCuenta.CurrentRowIndex = 0 : Llamar(f, "grdCuenta_Click")
                f.txtPreMes.Text = strMes : Tecla(f, f.txtPreMes, Keys.Enter)
                f.txtPreAnu.Text = strAnu : Tecla(f, f.txtPreAnu, Keys.Enter)
                Boton(f, 8)
            End Sub)
    End Sub

End Module

' Presupuesto contra lo ejercido, sobre los datos de Datos_Reportes (ventas 1,460 y papelería 250 en enero).
Public Class Presupuestos
    Private ReadOnly bd As String

    Public Sub New()
        Preparar()
        bd = modstrBDCnt
        Datos_Reportes()
        Periodo(1)
        Presupuesto("4101 0001", "2000", "24000")
        Presupuesto("5101 0001", "200", "3000")
    End Sub

    ' J34: presupuesto mensual de enero: ventas 2,000 (ejercido 1,460, 73 %), papelería 200 (ejercido 250).
    <Fact> Public Sub J34_Presupuesto_mensual()
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_ConsultarPresup)("mnuRepPresup_Click",
            Sub(f)
                Assert.Equal("2", f.lblReg.Text)
                Calcular(f, 6, "Bw1")
                Boton(f, 4)
            End Sub)
        Assert.Equal("cyrPresup", rpt().GetType.Name)
        Assert.Equal({"4101 0001", "5101 0001"}, Columna(rpt(), "aCta"))
        Assert.Equal({2000D, 200D}, Numeros(rpt(), "aMes"))
        Assert.Equal({1460D, 250D}, Numeros(rpt(), "aEje"))
        Assert.Equal({540D, -50D}, Numeros(rpt(), "aPej"))
        Assert.Equal({73D, 125D}, Numeros(rpt(), "aPor"))
    End Sub

    ' J35: presupuesto anual a febrero, con 100 más de papelería en febrero: ventas 24,000 (ejercido 1,460),
    ' papelería 3,000 (ejercido 350).
    <Fact> Public Sub J35_Presupuesto_anual()
        Periodo(2)
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                f.dtpFecha.Value = New Date(2026, 2, 12)
                Poliza(f, "DI", "PLUMAS", "5101 0001|PLUMAS|100|0", "1101 0001|PAGO||100")
            End Sub)
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_ConsultarPresupAnual)("mnuRepPresupAnual_Click",
            Sub(f)
                Assert.Equal("2", f.lblReg.Text)
                Boton(f, 6)
                ' Elegir "Balance" mientras calcula: al terminar, la lista sigue a la caja (ninguna cuenta de balance).
                If f.cmbMay.Enabled Then f.cmbMay.SelectedIndex = 1
                Contabilidad.Esperar(Function() Not f.Bw1.IsBusy)
                Assert.Equal(If(f.cmbMay.SelectedIndex = 1, "0", "2"), f.lblReg.Text)
                Boton(f, 4)
            End Sub)
        Assert.Equal("cyrPresupAnual", rpt().GetType.Name)
        Assert.Equal({"4101 0001", "5101 0001"}, Columna(rpt(), "aCta"))
        Assert.Equal({24000D, 3000D}, Numeros(rpt(), "aAnu"))
        Assert.Equal({1460D, 350D}, Numeros(rpt(), "aEje"))
        Assert.Equal({22540D, 2650D}, Numeros(rpt(), "aPej"))
    End Sub
End Class

' Comparativo anual entre dos años: 2025 con las pólizas de Alta_Polizas (ventas 1,160, papelería 250) y 2026
' con las de Datos_Reportes (ventas 1,460, papelería 250) y el reporte personalizado 001 (4101 y 5101).
Public Class ComparativoAnual
    Public Sub New()
        Preparar("000001", "2025")
        Borrar_Bases("BDCnt_000001_2022", "BDCnt_000001_2023", "BDCnt_000001_2024")
        Alta_Catalogo()
        Alta_Polizas()
        Preparar("000001", "2026")
        Datos_Reportes()
        Reporte_personalizado()
    End Sub

    ' J33: los años sin base (2022 a 2024) se avisan y se saltan; 2025 y 2026 quedan en sus columnas.
    <Fact> Public Sub J33_Comparativo_anual()
        Dim rpt = Reporte(), graf As Func(Of ReportDocument) = Nothing
        Con_Forma(Of frmCnt_RepCompAnual)("mnuRepCompAnual_Click",
            Sub(f)
                f.cmbAno.SelectedItem = "2026"
                f.txtRep.Text = "001"
                Assert.Equal("2", f.lblReg.Text)
                Calcular(f, 6, "Bw1")
                Boton(f, 2)
                graf = Reporte() : Boton(f, 4)
            End Sub)
        Assert.Equal("cyrCompAnual", rpt().GetType.Name)
        Assert.Equal("cyrCompAnualGraf", graf().GetType.Name)
        Assert.Equal({"4101"}, Columna(graf(), "aCta1"))
        Assert.Equal({1460D}, Numeros(graf(), "May"))
        Assert.Contains("de Contabilidad de los años 2022, 2023, 2024", Mensajes(0))
        Assert.Equal({"4101", "5101"}, Columna(rpt(), "aCta1"))
        Assert.Equal({1160D, 250D}, Numeros(rpt(), "Abr"))
        Assert.Equal({1460D, 250D}, Numeros(rpt(), "May"))
        Assert.Equal({0D, 0D}, Numeros(rpt(), "Mar"))
    End Sub

    ' J33 por cuenta: tras comparar 5101 (de sus dos subcuentas sólo papelería tiene cargos), la subcuenta de 1101
    ' se ve al elegirla, y su cálculo deja ver caja general con sus cargos de 2025 y 2026.
    <Fact> Public Sub J33_Calcular_una_cuenta_tras_otra()
        Dim v As New List(Of String)
        Con_Forma(Of frmCnt_RepCompAnual)("mnuRepCompAnual_Click",
            Sub(f)
                f.cmbAno.SelectedItem = "2026"
                f.chkRcc.Checked = True
                For Each strCta In {"5101", "1101"}
                    Dialogo(Of frmCnt_CatCtaDesMay)(f, "ConsultarCatálogoDeCuentasToolStripMenuItem_Click", Sub(c)
                                                                                                             c.txtCve.Text = strCta : Boton(c, 4)
                                                                                                         End Sub)
                    v.Add(f.lblReg.Text)
                    Calcular(f, 6, "Bw1")
                    v.Add(f.lblReg.Text)
                Next
                Dim dav = CType(f.grdCdx.DataSource, DataView)
                If dav.Count > 0 Then v.AddRange({dav(0)("aClave").ToString.Trim, CDec(dav(0)("Abr")).ToString("0"), CDec(dav(0)("May")).ToString("0")})
            End Sub)
        Assert.Equal({"2", "1", "1", "1", "1101 0001", "1160", "1460"}, v)
    End Sub

    ' J33 cancelado en el último año: Cancelar se oprime en cuanto el trabajador avisa que empieza 2026 (el aviso
    ' lo espera); la cuenta se deja a medias, así que la corrida se da por cancelada y no se puede imprimir.
    <Fact> Public Sub J33_Cancelar_en_el_ultimo_año()
        Con_Forma(Of frmCnt_RepCompAnual)("mnuRepCompAnual_Click",
            Sub(f)
                f.cmbAno.SelectedItem = "2026"
                f.chkRcc.Checked = True
                Dialogo(Of frmCnt_CatCtaDesMay)(f, "ConsultarCatálogoDeCuentasToolStripMenuItem_Click", Sub(c)
                                                                                                         c.txtCve.Text = "5101" : Boton(c, 4)
                                                                                                     End Sub)
                ' Sin que una forma nueva (la pregunta por los años sin base) ponga otro contexto en su lugar.
                Dim ui = Threading.SynchronizationContext.Current
                WindowsFormsSynchronizationContext.AutoInstall = False
                Threading.SynchronizationContext.SetSynchronizationContext(New Al_Avisar(ui, 5, Sub() f.btnCancelar.PerformClick()))
                Try
                    Calcular(f, 6, "Bw1")
                Finally
                    Threading.SynchronizationContext.SetSynchronizationContext(ui)
                    WindowsFormsSynchronizationContext.AutoInstall = True
                End Try
                Assert.Equal("Proceso Cancelado...", Mensajes.Last)
                Assert.False(f.tbaPrincipal.Buttons(2).Enabled)
            End Sub)
    End Sub

    ' El contexto de la pantalla, salvo que el aviso de avance con ese valor primero hace, en la pantalla y con el
    ' trabajador esperando, lo que se le indique.
    Private Class Al_Avisar
        Inherits Threading.SynchronizationContext
        Private ReadOnly ui As Threading.SynchronizationContext, intAvance As Integer
        Private accion As Action

        Public Sub New(ByVal ui As Threading.SynchronizationContext, ByVal intAvance As Integer, ByVal accion As Action)
            Me.ui = ui : Me.intAvance = intAvance : Me.accion = accion
        End Sub

        Public Overrides Sub Post(ByVal d As Threading.SendOrPostCallback, ByVal state As Object)
            Dim e = TryCast(state, ComponentModel.ProgressChangedEventArgs)
            If e IsNot Nothing AndAlso e.ProgressPercentage = intAvance AndAlso accion IsNot Nothing Then ui.Send(Sub(o) accion(), Nothing) : accion = Nothing
            ui.Post(d, state)
        End Sub
    End Class
End Class

' J33a: el reporte de auditoría anual (frmCnt_RepAudAnual, que el botón 8 del comparativo abre con ShowDialog; la
' barra del comparativo no tiene ese botón): cinco años, los que no tienen base (2022 a 2024) se avisan y se saltan;
' 2025 y 2026 en sus columnas (Abr y May, bajo los encabezados 2025 y 2026).
Public Class AuditoriaAnual
    Public Sub New()
        Preparar("000001", "2025")
        Borrar_Bases("BDCnt_000001_2022", "BDCnt_000001_2023", "BDCnt_000001_2024")
        Alta_Catalogo()
        Alta_Polizas()
        Preparar("000001", "2026")
        Datos_Reportes()
        Reporte_personalizado()
    End Sub

    <Fact> Public Sub J33a_Auditoria_anual()
        Dim rpt = Reporte()
        Dim falla = Al_Manejar(Of frmCnt_RepAudAnual)(
            Sub(a)
                a.cmbAno.SelectedItem = "2026"
                a.txtRep.Text = "001"
                Assert.Equal("2", a.lblReg.Text)
                Calcular(a, 4, "Bw1")
                Boton(a, 2)
            End Sub)
        Using frmRepAudAnual As New frmCnt_RepAudAnual
            frmRepAudAnual.ShowDialog()
        End Using
        falla()
        Assert.Contains("de Contabilidad de los años 2022, 2023, 2024", Assert.Single(Mensajes))
        Assert.Equal({"4101", "5101"}, Columna(rpt(), "aCta1"))
        Assert.Equal({0D, 0D}, Numeros(rpt(), "Ene"))
        Assert.Equal({1160D, 250D}, Numeros(rpt(), "Abr"))
        Assert.Equal({1460D, 250D}, Numeros(rpt(), "May"))
    End Sub

    ' Quitar la casilla de dólares vuelve a calcular en pesos cada año en su columna.
    <Fact> Public Sub J33a_Quitar_dolares_recalcula_en_pesos()
        Dim rpt = Reporte()
        Dim falla = Al_Manejar(Of frmCnt_RepAudAnual)(
            Sub(a)
                a.cmbAno.SelectedItem = "2026"
                a.txtRep.Text = "001"
                Calcular(a, 4, "Bw1")
                a.chkDll.Checked = True
                a.chkDll.Checked = False
                Contabilidad.Esperar(Function() Not a.btnCancelar.Visible)
                Boton(a, 2)
            End Sub)
        Using frmRepAudAnual As New frmCnt_RepAudAnual
            frmRepAudAnual.ShowDialog()
        End Using
        falla()
        Assert.Equal({1160D, 250D}, Numeros(rpt(), "Abr"))
        Assert.Equal({1460D, 250D}, Numeros(rpt(), "May"))
    End Sub
End Class

' Las reglas de estos reportes: reporte inexistente o vacío, años sin base, centro de costo inexistente e
' impresión antes de calcular.
Public Class ReglasPresupuestosYComparativos
    Public Sub New()
        Preparar()
        Borrar_Bases("BDCnt_000001_2022", "BDCnt_000001_2023", "BDCnt_000001_2024")
        Datos_Reportes()
        Reporte_personalizado()
        Periodo(1)
        Presupuesto("4101 0001", "2000", "24000")
        Presupuesto("5101 0001", "200", "3000")
    End Sub

    <Fact> Public Sub Comparativo_sin_reporte_o_sin_años_no_se_calcula()
        Con_Forma(Of frmCnt_RepCompAnual)("mnuRepCompAnual_Click",
            Sub(f)
                f.cmbAno.SelectedItem = "2026"
                f.txtRep.Text = "005"
                Assert.Equal("No existe el reporte", f.ErrorProv.GetError(f.txtRep))
                Assert.False(f.tbaPrincipal.Buttons(6).Enabled)
                f.txtRep.Text = "001" : f.txtRep.Text = ""
                Boton(f, 6)
                Assert.Equal("Debe seleccionar un reporte personalizado", Mensajes.Last)
                f.txtRep.Text = "001"
                Respuestas.Enqueue(DialogResult.No)
                Boton(f, 6)
                Assert.Contains("de Contabilidad de los años 2022, 2023, 2024", Mensajes.Last)
                Assert.False(f.Bw1.IsBusy)
                Assert.False(f.tbaPrincipal.Buttons(2).Enabled)
            End Sub)
        Dim falla = Al_Manejar(Of frmCnt_RepAudAnual)(
            Sub(a)
                a.cmbAno.SelectedItem = "2026"
                a.txtRep.Text = "001" : a.txtRep.Text = ""
                Boton(a, 4)
            End Sub)
        Using frmRepAudAnual As New frmCnt_RepAudAnual
            frmRepAudAnual.ShowDialog()
        End Using
        falla()
        Assert.Equal("Debe seleccionar un reporte personalizado", Mensajes.Last)
    End Sub

    <Fact> Public Sub Presupuesto_centro_inexistente_y_sin_calcular_no_imprime()
        Con_Forma(Of frmCnt_ConsultarPresup)("mnuRepPresup_Click",
            Sub(f)
                Assert.False(f.tbaPrincipal.Buttons(4).Enabled)
                f.txtCta.Text = "5101" : Assert.Equal("1", f.lblReg.Text)
                f.txtCc.Text = "999"
                Assert.Equal("No existe el centro de costo", f.ErrorProv.GetError(f.txtCc))
            End Sub)
        Con_Forma(Of frmCnt_ConsultarPresupAnual)("mnuRepPresupAnual_Click",
            Sub(f)
                Assert.False(f.tbaPrincipal.Buttons(4).Enabled)
                f.txtCta.Text = "1" : Assert.Equal("0", f.lblReg.Text)
                f.txtCta.Text = "4101" : Assert.Equal("1", f.lblReg.Text)
                f.txtCc.Text = "999"
                Assert.Equal("No existe el centro de costo", f.ErrorProv.GetError(f.txtCc))
            End Sub)
    End Sub

    ' J34: el doble clic en un renglón devuelve su cuenta.
    <Fact> Public Sub Presupuesto_doble_clic_devuelve_la_cuenta()
        Con_Forma(Of frmCnt_ConsultarPresup)("mnuRepPresup_Click",
            Sub(f)
                f.txtCta.Text = "5101" : f.grdCuenta.CurrentRowIndex = 0
                Llamar(f, "grdCuenta_DoubleClick")
            End Sub)
        Assert.Equal("5101 0001", modClaveCnt)
    End Sub

    ' J35: la aditiva anual de una cuenta no pasa a la siguiente que no tiene aditiva.
    <Fact> Public Sub Presupuesto_anual_sin_aditiva_no_toma_la_anterior()
        Ejecutar(modstrBDCnt, "UPDATE CntCatAdi SET CntCatAdi_PreMesAnu = 1000 WHERE CntCatAdi_Cta = '4101 0001'")
        Ejecutar(modstrBDCnt, "DELETE FROM CntCatAdi WHERE CntCatAdi_Cta = '5101 0001'")
        Dim rpt = Reporte()
        Con_Forma(Of frmCnt_ConsultarPresupAnual)("mnuRepPresupAnual_Click",
            Sub(f)
                Calcular(f, 6, "Bw1")
                Boton(f, 4)
            End Sub)
        Assert.Equal({"4101 0001", "5101 0001"}, Columna(rpt(), "aCta"))
        Assert.Equal({1000D, 0D}, Numeros(rpt(), "aAdi"))
        Assert.Equal({23540D, 2750D}, Numeros(rpt(), "aPej"))
    End Sub
End Class
