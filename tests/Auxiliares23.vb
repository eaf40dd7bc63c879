' Issue 23: auxiliares (J25) y su XML de contabilidad electrónica (J60), con la apertura de Caja y las pólizas de
' enero capturadas con sus formas (la venta con renglones COBRO y VENTA).
Public Class Auxiliares23
    Public Sub New()
        Preparar()
        Alta_Catalogo()
        Alta_Polizas()
        Alta_Tipo("PA", "SALDOS INICIALES")
        Alta_Poliza(New Date(2026, 1, 1), "PA", "APERTURA", "1101 0001|APERTURA|500|0", "3101 0001|APERTURA|0|500")
        Con_Forma(Of frmCnt_DatGrl)("mnuManGrl_Click", Sub(f)
                                                           f.txtRfc.Text = "AUX-230101-AB1" : Boton(f, 2)
                                                       End Sub)
        Using frmMenu As New frmCnt_MenuPrincipal   ' lo que hace Load tras la licencia
            mPathXml = Mid(CurDir(), 1, 2) & "\SierraDocs\CE\"
            Llamar(frmMenu, "Validar_CarpetaCE")
        End Using
        Mensajes.Clear()
    End Sub

    ' J25: una cuenta con saldo inicial en la apertura (Caja) y otra sin él (Ventas), sin mensajes de error.
    <Fact> Public Sub J25_Auxiliar_con_y_sin_saldo_inicial()
        Dim lbl As New List(Of String)
        Con_Forma(Of frmCnt_AuxUno)("mnuRepAux_Click",
            Sub(f)
                For Each strCta In {"1101 0001", "4101 0001"}
                    f.txtCta.Text = strCta
                    lbl.AddRange({f.lblIni.Text, f.lblFin.Text})
                Next
            End Sub)
        Assert.Equal({"500.00", "1,660.00", "0.00", "1,160.00"}, lbl)
        Assert.Empty(Mensajes)
    End Sub

    ' J60 con la revisión de pólizas (opción 14 en "0"): la cuenta con su nombre y los saldos de la pantalla, y cada
    ' renglón de la póliza una vez.
    <Fact> Public Sub J60_Auxiliar_Xml_de_la_cuenta()
        Dim lbl As New List(Of String)
        IO.File.Delete(Ruta(mPathXml & modAno & "\Auxiliares\AUX230101AB1202601XC.zip"))   ' el de una corrida anterior
        Con_Forma(Of frmCnt_AuxUno)("mnuAuxCuentas_Click",
            Sub(f)
                Elegir(f.grdCta, "aCta", "1101 0001") : Llamar(f, "grdCta_Click")
                Elegir(f.grdCdx, "aCve", "DI01000001") : Llamar(f, "grdCdx_Click")
                lbl.AddRange({f.lblIni.Text, f.lblFin.Text})
                f.cmbTipSol.SelectedIndex = 0 : f.txtNumOrd.Text = "ABC1234567890" : f.cmbTipAux.SelectedIndex = 0
                Boton(f, 6)
            End Sub)
        Dim cta = CType(Xml_del_Zip("Auxiliares", "AUX230101AB1202601XC").GetElementsByTagName("AuxiliarCtas:Cuenta")(0), Xml.XmlElement)
        Assert.Equal({"500.00", "1,660.00"}, lbl)
        Assert.Equal("1101 0001|CAJA GENERAL|500.00|1660.00", String.Join("|", {"NumCta", "DesCta", "SaldoIni", "SaldoFin"}.Select(Function(a) cta.GetAttribute(a))))
        Assert.Equal("COBRO 1160.00|VENTA 0.00", String.Join("|", cta.ChildNodes.Cast(Of Xml.XmlElement).Select(Function(d) d.GetAttribute("Concepto") & " " & d.GetAttribute("Debe"))))
    End Sub
End Class
