' Renglones de póliza que piden UUID (issue 25): el de cargo, como el de abono, se agrega al teclear su folio.
Public Class Uuid25

    ' J01: póliza de cheque (CO) con papelería y banco que piden UUID; el proveedor se toma del menú del RFC y cada
    ' renglón se graba una vez, con su RFC y su folio.
    <Fact> Public Sub J01_Cargo_y_abono_con_UUID()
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
        Vector(15, "1")   ' el folio tecleado no se coteja con un CFDI descargado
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
End Class
