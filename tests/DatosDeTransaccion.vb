' Bancos, proveedores y clientes de los datos de la transacción de una póliza: el alta y la
' consulta que abren los menús contextuales de la captura de pólizas (origen, destino y beneficiario).
Public Class DatosDeTransaccion
    Private ReadOnly bd As String

    Public Sub New()
        Preparar()
        bd = modstrBDCnt
        Con_Forma(Of frmCnt_AltaSatBan)("mnuBan_Click",
            Sub(f)
                f.txtCve.Text = "002" : f.txtDesc.Text = "BANAMEX" : f.txtDesc2.Text = "BANCO NACIONAL DE MEXICO" : Boton(f, 8)
                f.txtCve.Text = "012" : f.txtDesc.Text = "BBVA" : f.txtDesc2.Text = "BBVA MEXICO" : Boton(f, 8)
            End Sub)
        Con_Forma(Of frmCnt_AltaTipo)("mnuAltTipPol_Click",
            Sub(f)
                f.txtTip.Text = "TR" : f.txtDesc.Text = "TRASPASOS" : f.cmbTipSat.SelectedIndex = 2 : f.cmbTraSat.SelectedIndex = 1 : Boton(f, 4)
            End Sub)
    End Sub

    ' La captura con una póliza de transferencia: origen y destino abiertos.
    Private Sub Con_Poliza(ByVal accion As Action(Of frmCnt_Poliza))
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                f.txtTip.Text = "TR"
                Assert.True(f.txtOri.Enabled And f.txtDes.Enabled)
                accion(f)
            End Sub)
    End Sub


    ' El alta de bancos (origen): clave vacía y repetida rechazadas, banco SAT tomado de su consulta; la consulta
    ' lista, filtra y pone el banco elegido en origen y destino (la cuenta destino abre el menú del destino);
    ' cerrada sin elegir (tras imprimir) deja el campo como estaba.
    <Fact> Public Sub Bancos_alta_y_consulta_desde_la_poliza()
        Con_Poliza(Sub(f)
                       Dialogo(Of frmCnt_AltaBancos)(f, "mnuAltaBancos_Click",
                           Sub(a)
                               a.txtNom.Text = "SIN CLAVE" : Boton(a, 1)
                               Assert.Equal("Este campo requiere información", a.ErrorProv.GetError(a.txtNum))
                               Dialogo(Of frmCnt_ConsultarBcoSat)(a, "mnuConBcoSat_Click", Sub(c)
                                                                                              c.txtCve.Text = "002" : Boton(c, 4)
                                                                                          End Sub)
                               Assert.Equal("002", a.txtBanSat.Text)
                               a.txtNum.Text = "1" : a.txtNom.Text = "BANAMEX NOMINA" : a.txtCta.Text = "0123456789" : Boton(a, 1)
                               a.txtNum.Text = "2" : a.txtNom.Text = "BBVA PAGOS" : a.txtBanSat.Text = "012" : a.txtCta.Text = "555" : Boton(a, 1)
                               a.txtNum.Text = "1" : a.txtNom.Text = "OTRO" : Boton(a, 1)
                               Assert.Equal("Ya existe el banco", a.ErrorProv.GetError(a.txtNum))
                           End Sub)
                       Assert.Equal({"2", "012"}, {modClaveBan, mCveSat})
                       Dialogo(Of frmCnt_ConsultarBancos)(f, "cmsBancosOrigen_Click",
                           Sub(c)
                               Assert.Equal("2", c.lblReg.Text)
                               c.txtNombre.Text = "BBVA" : Assert.Equal("1", c.lblReg.Text)
                               c.txtNombre.Text = "" : c.txtCve.Text = "1" : Assert.Equal("1", c.lblReg.Text)
                               Llamar(c, "grdBan_DoubleClick")
                           End Sub)
                       Assert.Equal({"1", "BANAMEX NOMINA", "0123456789", "002"}, {f.txtOri.Text, f.lblNomBanOri.Text, f.txtCtaOri.Text, f.txtBanOriSat.Text})
                       Assert.Same(f.cmsConBanDes, f.txtCtaDes.ContextMenuStrip)
                       Dialogo(Of frmCnt_ConsultarBancos)(f, "ToolStripMenuItem1_Click", Sub(c)
                                                                                             c.txtCve.Text = "2" : Boton(c, 4)
                                                                                         End Sub)
                       Assert.Equal({"2", "BBVA PAGOS", "555", "012"}, {f.txtDes.Text, f.lblNomBanDes.Text, f.txtCtaDes.Text, f.txtBanDesSat.Text})
                       Dim rpt = Reporte()
                       Dialogo(Of frmCnt_ConsultarBancos)(f, "cmsBancosOrigen_Click", Sub(c)
                                                                                          c.txtCve.Text = "2" : Boton(c, 6)
                                                                                      End Sub)
                       Assert.Equal({"1", "BANAMEX NOMINA"}, {f.txtOri.Text, f.lblNomBanOri.Text})
                       Assert.Equal("cyrBancos", rpt().GetType.Name)
                       Assert.Equal({"BBVA PAGOS"}, Columna(rpt(), "aNom"))
                   End Sub)
        Assert.Equal({"Ya existe el banco 1"}, Mensajes)
        Assert.Equal({"1|BANAMEX NOMINA|0123456789|002", "2|BBVA PAGOS|555|012"},
                     Filas(bd, "SELECT CONCAT(ChpBan_Num,'|',ChpBan_Nom,'|',ChpBan_Cta,'|',ChpBan_BanSat) FROM ChpBan ORDER BY ChpBan_Num"))
    End Sub

    ' El alta de proveedores (destino): clave vacía y repetida rechazadas; la consulta lista, filtra y pone el
    ' proveedor en destino con su banco SAT, su cuenta y el beneficiario; cerrada sin elegir no cambia nada.
    <Fact> Public Sub Proveedores_alta_y_consulta_desde_la_poliza()
        Con_Poliza(Sub(f)
                       Dialogo(Of frmCnt_AltaProv)(f, "ToolStripMenuItem7_Click",
                           Sub(a)
                               a.txtRfc.Text = "AAA010101AAA" : a.txtNom.Text = "SIN CLAVE" : Boton(a, 1)
                               Assert.Equal("Este campo requiere información", a.ErrorProv.GetError(a.txtCve))
                               a.txtCve.Text = "P1" : a.txtRfc.Text = "pap010101aa1" : a.txtNom.Text = "PAPELERA DEL NORTE" : a.txtBanSat.Text = "002" : a.txtCtaBan.Text = "111222" : Boton(a, 1)
                               a.txtCve.Text = "P2" : a.txtRfc.Text = "TRA020202BB2" : a.txtNom.Text = "TRANSPORTES SUR" : Boton(a, 1)
                               a.txtCve.Text = "P1" : a.txtRfc.Text = "OTR030303CC3" : a.txtNom.Text = "OTRO" : Boton(a, 1)
                           End Sub)
                       Dialogo(Of frmCnt_ConsultarProv)(f, "ToolStripMenuItem2_Click",
                           Sub(c)
                               Assert.Equal("2", c.lblReg.Text)
                               c.txtNombre.Text = "PAP" : Assert.Equal("1", c.lblReg.Text)
                               Boton(c, 4)
                           End Sub)
                       Assert.Equal({"P1", "002", "BANAMEX", "111222", "PAP010101AA1", "PAPELERA DEL NORTE"},
                                    {f.txtDes.Text, f.txtBanDesSat.Text, f.lblNomBanDes.Text, f.txtCtaDes.Text, f.txtRfcBenef.Text, f.txtNomBenef.Text})
                       Dialogo(Of frmCnt_ConsultarProv)(f, "ToolStripMenuItem2_Click", Sub(c) c.txtCve.Text = "P2")
                       Assert.Equal({"P1", "PAPELERA DEL NORTE"}, {f.txtDes.Text, f.txtNomBenef.Text})
                   End Sub)
        Assert.Equal({"Ya existe el proveedor P1"}, Mensajes)
        Assert.Equal({"P1|PAP010101AA1|PAPELERA DEL NORTE|002|111222", "P2|TRA020202BB2|TRANSPORTES SUR||"},
                     Filas(modstrBDOpe, "SELECT CONCAT(OpePrv_Cve,'|',OpePrv_Rfc,'|',OpePrv_Nom,'|',COALESCE(OpePrv_Ban,''),'|',COALESCE(OpePrv_CtaBan,'')) FROM OpePrv ORDER BY OpePrv_Cve"))
    End Sub

    ' El alta de clientes (beneficiario): clave vacía y repetida rechazadas; la consulta del destino pone el cliente
    ' (Enter) con su banco y cuenta; la del beneficiario, su RFC y nombre; cerrada sin elegir deja el beneficiario.
    <Fact> Public Sub Clientes_alta_y_consulta_desde_la_poliza()
        Con_Poliza(Sub(f)
                       Dialogo(Of frmCnt_AltaClientes)(f, "ToolStripMenuItem15_Click",
                           Sub(a)
                               a.txtRfc.Text = "AAA010101AAA" : a.txtNom.Text = "SIN CLAVE" : Boton(a, 1)
                               Assert.Equal("Este campo requiere información", a.ErrorProv.GetError(a.txtCve))
                               a.txtCve.Text = "C1" : a.txtRfc.Text = "CLI010101AA1" : a.txtNom.Text = "COMERCIAL MAYA" : a.txtBanSat.Text = "012" : a.txtCtaBan.Text = "999888" : Boton(a, 1)
                               a.txtCve.Text = "C2" : a.txtRfc.Text = "ABA020202BB2" : a.txtNom.Text = "ABARROTES LUNA" : Boton(a, 1)
                               a.txtCve.Text = "C1" : a.txtRfc.Text = "OTR030303CC3" : a.txtNom.Text = "OTRO" : Boton(a, 1)
                           End Sub)
                       Dialogo(Of frmCnt_ConsultaClientes)(f, "ToolStripMenuItem5_Click",
                           Sub(c)
                               Assert.Equal("2", c.lblReg.Text)
                               c.txtCve.Text = "C1" : Assert.Equal("1", c.lblReg.Text)
                               Llamar(c, "ProcessCmdKey", New Message, Keys.Enter)
                           End Sub)
                       Assert.Equal({"C1", "012", "BBVA", "999888"}, {f.txtDes.Text, f.txtBanDesSat.Text, f.lblNomBanDes.Text, f.txtCtaDes.Text})
                       Dialogo(Of frmCnt_ConsultaClientes)(f, "ToolStripMenuItem12_Click", Sub(c)
                                                                                                c.txtNombre.Text = "ABA" : Boton(c, 4)
                                                                                            End Sub)
                       Assert.Equal({"ABA020202BB2", "ABARROTES LUNA"}, {f.txtRfcBenef.Text, f.txtNomBenef.Text})
                       Dialogo(Of frmCnt_ConsultaClientes)(f, "ToolStripMenuItem12_Click", Sub(c) c.txtCve.Text = "C1")
                       Assert.Equal({"C1", "ABARROTES LUNA"}, {f.txtDes.Text, f.txtNomBenef.Text})
                   End Sub)
        Assert.Equal({"Ya existe el cliente C1"}, Mensajes)
        Assert.Equal({"C1|CLI010101AA1|COMERCIAL MAYA|012|999888", "C2|ABA020202BB2|ABARROTES LUNA||"},
                     Filas(modstrBDOpe, "SELECT CONCAT(OpeCli_Cve,'|',OpeCli_Rfc,'|',OpeCli_Nom,'|',COALESCE(OpeCli_Ban,''),'|',COALESCE(OpeCli_CtaBan,'')) FROM OpeCli ORDER BY OpeCli_Cve"))
    End Sub
End Class
