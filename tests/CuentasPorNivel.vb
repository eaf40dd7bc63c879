' Los diálogos de cuentas por nivel abiertos desde sus formas: lista, filtro, elección y cierre sin elegir.
Public Class CuentasPorNivel
    Public Sub New()
        Preparar()
        Alta_Catalogo()
        Con_Forma(Of frmCnt_AltaCtaContab)("mnuAltaCtaContab_Click", Sub(f) Cuenta(f, "1101 0001 0001", "FONDO FIJO", "101.01"))
    End Sub

    Private Sub Enter_En(ByVal c As Form)
        Llamar(c, "ProcessCmdKey", New Message, Keys.Enter)
    End Sub

    ' El catálogo de cuentas no tiene opción de menú: se abre como forma y se elige el catálogo que lista e imprime.
    Private Sub Con_CatCtas(Of T As Form)(ByVal intCat As Integer, ByVal accion As Action(Of T))
        Dim fallaDlg = Al_Manejar(accion)
        Dim falla = Al_Manejar(Of frmCnt_CatCtas)(Sub(f)
                                                      f.cmbCat.SelectedIndex = intCat : Llamar(f, "btnImprimir_Click")
                                                  End Sub)
        Using f As New frmCnt_CatCtas
            f.ShowDialog()
        End Using
        falla() : fallaDlg()
        Assert.Equal(0, modCatCta)
    End Sub

    ' Mayores de balance desde el estado de situación financiera, para cada lado del renglón (Enter, botón Insertar),
    ' también después de que el catálogo del estado de resultados dejó sus cuentas en modBalRes.
    <Fact> Public Sub ConsultarMayores_desde_el_balance()
        Con_Forma(Of frmCnt_CrearEdoResC)("mnuCrearEdoRes_Click", Sub(f) Dialogo(Of frmCnt_CatMaySub3)(f, "mnuConCatCta_Click", Sub(c) c.txtCve.Text = ""))
        Con_Forma(Of frmCnt_CrearBalGrlC)("mnuCrearBalGrl_Click",
            Sub(f)
                Dialogo(Of frmCnt_ConsultarMayores)(f, "cmCatMay2_Click",
                    Sub(c)
                        Assert.Equal("3", c.lblReg.Text)
                        c.txtNombre.Text = "RES" : Enter_En(c)
                    End Sub)
                Assert.Equal({"3101", "RESULTADOS"}, {f.txtCc2.Text, f.txtDes2.Text})
                Dialogo(Of frmCnt_ConsultarMayores)(f, "mnuConCatCta_Click",
                    Sub(c)
                        c.txtCve.Text = "110" : Assert.Equal("2", c.lblReg.Text)
                        c.grdCuenta.CurrentRowIndex = 1 : Boton(c, 4)
                    End Sub)
                Assert.Equal({"1102", "BANCOS"}, {f.txtCc1.Text, f.txtDes1.Text})
                Dialogo(Of frmCnt_ConsultarMayores)(f, "mnuConCatCta_Click", Sub(c) c.txtNombre.Text = "CAJA")
                Assert.Equal({"1102", "BANCOS"}, {f.txtCc1.Text, f.txtDes1.Text})
            End Sub)
    End Sub

    ' Cuentas de resultados a cuatro niveles desde el estado de resultados: doble click y Enter parten la clave en sus niveles.
    <Fact> Public Sub CatMaySub3_desde_el_estado_de_resultados()
        Con_Forma(Of frmCnt_CrearEdoResC)("mnuCrearEdoRes_Click",
            Sub(f)
                Dialogo(Of frmCnt_CatMaySub3)(f, "mnuConCatCta_Click",
                    Sub(c)
                        Assert.Equal("5", c.lblReg.Text)
                        c.txtNombre.Text = "PAP" : Assert.Equal("1", c.lblReg.Text)
                        Llamar(c, "grdCuenta_DoubleClick")
                    End Sub)
                Assert.Equal({"5101", "0001", "", "PAPELERIA"}, {f.txtCc1.Text, f.txtCc2.Text, f.txtCc3.Text, f.txtDes1.Text})
                Dialogo(Of frmCnt_CatMaySub3)(f, "mnuConCatCta_Click", Sub(c) c.txtCve.Text = "4")
                Assert.Equal({"5101", "0001", "", "PAPELERIA"}, {f.txtCc1.Text, f.txtCc2.Text, f.txtCc3.Text, f.txtDes1.Text})
                Dialogo(Of frmCnt_CatMaySub3)(f, "mnuConCatCta_Click",
                    Sub(c)
                        c.cmbBalRes.SelectedIndex = 0 : Assert.Equal("12", c.lblReg.Text)
                        c.txtCve.Text = "1101 0001 " : Enter_En(c)
                    End Sub)
                Assert.Equal({"1101", "0001", "0001", "FONDO FIJO"}, {f.txtCc1.Text, f.txtCc2.Text, f.txtCc3.Text, f.txtDes1.Text})
            End Sub)
    End Sub

    ' Cuentas a tres niveles desde el catálogo de cuentas: sólo lista, filtra e imprime (Enter no elige).
    <Fact> Public Sub CatMaySub2_desde_el_catalogo_de_cuentas()
        Dim rpt = Reporte()
        Con_CatCtas(Of frmCnt_CatMaySub2)(3,
            Sub(c)
                Assert.Equal("12", c.lblReg.Text) : Assert.False(c.tbaPrincipal.Buttons(4).Enabled)
                c.cmbBalRes.SelectedIndex = 1 : Assert.Equal("7", c.lblReg.Text)
                Enter_En(c) : Assert.True(c.Visible) : Assert.Equal("", modClaveCnt)
                Boton(c, 6)
            End Sub)
        Assert.Equal("cyrCuentas3", rpt().GetType.Name)
        Assert.Equal({"1101", "1101 0001", "1101 0001 0001", "1102", "1102 0001", "3101", "3101 0001"}, Columna(rpt(), "aCve"))
    End Sub

    ' Mayores y subcuentas desde el catálogo de cuentas: lista, filtra por clave e imprime.
    <Fact> Public Sub ConsultarSubCta_desde_el_catalogo_de_cuentas()
        Dim rpt = Reporte()
        Con_CatCtas(Of frmCnt_ConsultarSubCta)(2,
            Sub(c)
                Assert.Equal("11", c.lblReg.Text) : Assert.False(c.tbaPrincipal.Buttons(4).Enabled)
                c.txtCve.Text = "5101" : Assert.Equal("3", c.lblReg.Text)
                Boton(c, 6)
            End Sub)
        Assert.Equal("cyrSubCta", rpt().GetType.Name)
        Assert.Equal({"5101", "5101 0001", "5101 0002"}, Columna(rpt(), "aCve"))
    End Sub
End Class
