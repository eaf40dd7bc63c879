' Renglones de póliza que piden UUID: tecleados, el de cargo, como el de abono, se agrega al teclear su folio;
' importados, cada uno se agrega con el RFC y el folio del archivo.
Public Class Uuid

    ' Tipo CO de cheque (transacción SAT 3) y papelería y banco que piden UUID; el folio no se coteja con un CFDI.
    Private Sub Tipo_y_cuentas_con_UUID()
        Preparar()
        Alta_Catalogo()
        Con_Forma(Of frmCnt_AltaTipo)("mnuAltTipPol_Click",
            Sub(f)
                f.txtTip.Text = "CO" : f.txtDesc.Text = "CHEQUES" : f.cmbTipSat.SelectedIndex = 1 : f.cmbTraSat.SelectedIndex = 3 : Boton(f, 4)
            End Sub)
        Con_Forma(Of frmCnt_AltaCtaContab)("mnuAltaCtaContab_Click",
            Sub(f)
                For Each strCta In {"5101 0001", "1102 0001"}
                    f.txtCc1.Text = strCta.Substring(0, 4) : f.txtCc2.Text = strCta.Substring(5) : Tecla(f, f.txtCc3, Keys.Enter)
                    f.cmbStaUuid.SelectedIndex = 1 : Boton(f, 8)
                Next
            End Sub)
        Vector(15, "1")
    End Sub

    ' J01: el proveedor se toma del menú del RFC y cada renglón se graba una vez, con su RFC y su folio.
    <Fact> Public Sub J01_Cargo_y_abono_con_UUID()
        Tipo_y_cuentas_con_UUID()
        Ejecutar(modstrBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom) VALUES ('P1', 'PUN010101AA1', 'PROVEEDOR UNO')")
        Con_Forma(Of frmCnt_Poliza)("mnuAltPol_Click",
            Sub(f)
                f.txtTip.Text = "CO" : f.txtConcPol.Text = "PAGO DE PAPELERIA"
                For Each strRen In {"5101|HOJAS|1160||11111111-2222-3333-4444-555555555555", "1102|PAGO||1160|66666666-7777-8888-9999-000000000000"}
                    Dim r = strRen.Split("|"c)
                    f.txtCc1.Text = r(0) : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                    f.txtConc.Text = r(1)
                    f.txtDebe.Text = r(2) : Tecla(f, f.txtDebe, Keys.Enter)
                    If r(2) = "" Then f.txtHaber.Text = r(3) : Tecla(f, f.txtHaber, Keys.Enter)
                    Dialogo(Of frmCnt_ConsultarProv)(f, "ToolStripMenuItem11_Click", Sub(c) Boton(c, 4))
                    f.txtUuid.Text = r(4)
                Next
                Boton(f, 22)
            End Sub)
        Assert.Empty(Fallas)
        Assert.Equal({"5101 0001|1160.00|0.00|PUN010101AA1|11111111-2222-3333-4444-555555555555", "1102 0001|0.00|1160.00|PUN010101AA1|66666666-7777-8888-9999-000000000000"},
                     Filas(modstrBDCnt, "SELECT CONCAT(TRIM(CntCdx_Cta),'|',CntCdx_Deb,'|',CntCdx_Hab,'|',CntCdx_Rfc,'|',CntCdx_Uuid) FROM CntCdx ORDER BY CntCdx_Con"))
    End Sub

    ' J44: en la póliza tomada de la consulta, el folio de otro renglón tecleado en un renglón nuevo se rechaza cada vez;
    ' con la opción 15, el renglón cuyo folio se da con Enter en el nombre del beneficiario se registra.
    <Fact> Public Sub J44_Folio_ya_asignado_se_rechaza()
        J01_Cargo_y_abono_con_UUID()
        Con_Forma(Of frmCnt_ManModPol)("mniModPol_Click",
            Sub(f)
                Al_Manejar(Of frmCnt_ConsultaPol)(Sub(c) Boton(c, 4))
                Boton(f, 2)
                f.txtCc1.Text = "5101" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                f.txtConc.Text = "TONER" : f.txtDebe.Text = "1160"
                Dialogo(Of frmCnt_ConsultarProv)(f, "ToolStripMenuItem11_Click", Sub(c) Boton(c, 4))
                f.txtUuid.Text = "11111111-2222-3333-4444-555555555555"
                f.txtUuid.Text = "11111111-2222-3333-4444-555555555555"
                f.txtUuid.Text = "AAAAAAAA-2222-3333-4444-555555555555"
                f.txtCc1.Text = "5101" : f.txtCc2.Text = "0001" : Tecla(f, f.txtCc3, Keys.Enter)
                f.txtConc.Text = "TONER" : f.txtDebe.Text = "1160"
                f.txtUuid.Text = "BBBBBBBB-2222-3333-4444-555555555555" : Tecla(f, f.txtNomBenef, Keys.Enter)
                Assert.Equal("4", f.lblReg.Text)
            End Sub)
        Assert.Equal(2, Mensajes.Where(Function(m) m = "El folio fiscal 11111111-2222-3333-4444-555555555555," & vbCr & "ya está asignado a la póliza CO01000001.").Count)
    End Sub

    ' J01f: el archivo importado graba la póliza con sus dos renglones de UUID, cada uno con el RFC y el folio del archivo.
    <Fact> Public Sub J01f_Importar_cargo_y_abono_con_UUID()
        Tipo_y_cuentas_con_UUID()
        Dim strTxt = Carpeta("Contabilidad") & "\PolizasUuid.txt"
        IO.File.WriteAllLines(strTxt, {Renglon(1, "P", 3, "27012026", 12, "CO"),
            Renglon(1, "M", 3, "5101 0001", 23, "700", 39, "0", 64, "HOJAS", 215, "TNO991231XY9", 229, "9A8B7C6D-5E4F-4321-8765-0123456789AB"),
            Renglon(1, "M", 3, "1102 0001", 23, "0", 39, "700", 64, "PAGO", 215, "PUN010101AA1", 229, "66666666-7777-8888-9999-000000000000")})
        Importar_Polizas(strTxt)
        Assert.Contains("Fueron registradas 1 pólizas.", Mensajes)
        Assert.Equal({"CO01000001|5101 0001|700.00|0.00|TNO991231XY9|9A8B7C6D-5E4F-4321-8765-0123456789AB", "CO01000001|1102 0001|0.00|700.00|PUN010101AA1|66666666-7777-8888-9999-000000000000"},
                     Filas(modstrBDCnt, "SELECT CONCAT(CntCdx_Clave,'|',TRIM(CntCdx_Cta),'|',CntCdx_Deb,'|',CntCdx_Hab,'|',CntCdx_Rfc,'|',CntCdx_Uuid) FROM CntCdx ORDER BY CntCdx_Con"))
    End Sub
End Class
