Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ManModPol
    Inherits System.Windows.Forms.Form

#Region "Activar controles"
    ''' <summary>
    ''' Each Activar_ helper switches one group of controls at once. The key handlers call them in
    ''' sets to move entry between the account, concept and command stages.
    ''' </summary>
    Private Sub Activar_tipo(ByVal bolValor As Boolean)
        txtTip.Enabled = bolValor
        ConTipPol.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' The four account segments and the account lookup control share one switch, so a segment
    ''' cannot be enabled on its own.
    ''' </summary>
    Private Sub Activar_cuenta(ByVal bolValor As Boolean)
        txtCc1.Enabled = bolValor
        txtCc2.Enabled = bolValor
        txtCc3.Enabled = bolValor
        txtCc4.Enabled = bolValor
        ConCtas.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' The concept, debit and credit boxes, their lookup and CancMov share one switch, so they open
    ''' and close together with a line being entered.
    ''' </summary>
    Private Sub Activar_concepto(ByVal bolValor As Boolean)
        txtConcPol.Enabled = bolValor
        txtConc.Enabled = bolValor
        txtDebe.Enabled = bolValor
        txtHaber.Enabled = bolValor
        ConConc.Enabled = bolValor
        CancMov.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Registrar and Imprimir are enabled or disabled together.
    ''' </summary>
    Private Sub Activar_imprimir(ByVal bolValor As Boolean)
        Registrar.Enabled = bolValor
        Imprimir.Enabled = bolValor
    End Sub

    Private Sub Activar_cancelar(ByVal bolValor As Boolean)
        Cancelar.Enabled = bolValor
    End Sub
#End Region

#Region "Leer y grabar la póliza"
    ''' <summary>
    ''' Reads the header of strClavePol (CntPol, by column position) into the form: date, bank and
    ''' beneficiary data, description, exchange rate and payment method.
    ''' </summary>
    Private Sub Leer_poliza()
        Try
            ' The connection is disposed in Finally, so the connection string is set again on
            ' every call before it is opened.
            cnnBDCntPol.ConnectionString = modstrcnnBDCnt
            cnnBDCntPol.Open()
            strPol = "SELECT * FROM CntPol WHERE CntPol_Clave = @Clave"
            cmdPol = New SqlCommand(strPol, cnnBDCntPol)
            ' If turns a Nothing key into an empty string, so the parameter always gets a value
            ' and the query simply matches no row.
            cmdPol.Parameters.AddWithValue("@Clave", If(strClavePol, ""))
            darPol = cmdPol.ExecuteReader
            ' Only the first matching row is read. When no row matches, every field keeps the
            ' value it already had.
            If darPol.HasRows = True AndAlso darPol.Read = True Then
                Try
                    ' Each column is read in its own Try, so a NULL or a type mismatch affects
                    ' only that field. A failed date leaves modFechaPol unchanged, and failed text
                    ' columns fall back to an empty string.
                    modFechaPol = darPol.GetDateTime(4).ToShortDateString
                Catch ex As Exception
                End Try
                Try
                    txtBanOriSat.Text = darPol.GetString(6).Trim
                Catch ex As Exception
                    txtBanOriSat.Text = ""
                End Try
                Try
                    txtCtaOri.Text = darPol.GetString(7).Trim
                Catch ex As Exception
                    txtCtaOri.Text = ""
                End Try
                Try
                    txtBanDesSat.Text = darPol.GetString(8).Trim
                Catch ex As Exception
                    txtBanDesSat.Text = ""
                End Try
                Try
                    txtCtaDes.Text = darPol.GetString(9).Trim
                Catch ex As Exception
                    txtCtaDes.Text = ""
                End Try
                Try
                    txtRfcBenef.Text = darPol.GetString(10).Trim
                Catch ex As Exception
                    txtRfcBenef.Text = ""
                End Try
                Try
                    txtNomBenef.Text = darPol.GetString(11).Trim
                Catch ex As Exception
                    txtNomBenef.Text = ""
                End Try
                Try
                    txtConcPol.Text = darPol.GetString(13).Trim
                Catch ex As Exception
                    txtConcPol.Text = ""
                End Try
                Try
                    ' The exchange rate is shown with five decimals, e.g. 17.5 becomes "17.50000".
                    ' An unreadable value shows as "1.00000".
                    txtTc.Text = Format(darPol.GetDecimal(14), "###0.00000")
                Catch ex As Exception
                    txtTc.Text = Format(1, "###0.00000")
                End Try
                Try
                    txtMetPag.Text = darPol.GetString(15).Trim
                Catch ex As Exception
                    txtMetPag.Text = ""
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The reader is closed before the connection, so the connection is free to close in
            ' the next step.
            If cmdPol IsNot Nothing Then cmdPol.Dispose()
            If darPol IsNot Nothing Then darPol.Close()
            cnnBDCntPol.Close()
            cnnBDCntPol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the lines of strClavePol (vwPolCdx) into a new grid table, bound anew so the grid
    ''' rebuilds its rows, and shows their totals.
    ''' </summary>
    Private Sub Exhibe_cdx()
        Try
            ' A new DataSet is created on each call because Fill appends rows to an existing
            ' table, which would duplicate the lines when the grid is reloaded.
            dasCdx = New DataSet
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            strCdx = "SELECT * FROM vwPolCdx WHERE aCve = @Cve"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", If(strClavePol, ""))
            dapCdx.Fill(dasCdx, "tblGrid")
            ' datCdx, davCdx and the grid all point to the same table. Edits and deletes made
            ' through davCdx are what Grabar_poliza later writes back.
            datCdx = dasCdx.Tables("tblGrid")
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' dapCdx is disposed after each fill. Its SelectCommand is replaced on the next call,
            ' so the adapter is reused with a fresh command each time.
            dapCdx.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
        ' This runs after Finally even when loading failed, so the totals match whatever the grid
        ' ends up holding.
        Calcula_total()
    End Sub

    ''' <summary>
    ''' Replaces the voucher read: the header keeps its key, folio, month and origin and takes the
    ''' form's date and data; its lines are deleted and written again from the grid.
    ''' </summary>
    Private Sub Grabar_poliza()
        Try
            ' Text that CDec cannot convert, including an empty box, is saved as a rate of 1.
            decTc = CDec(txtTc.Text)
        Catch ex As Exception
            decTc = 1
        End Try
        Try
            cnnBDCntPol.ConnectionString = modstrcnnBDCnt
            cnnBDCntPol.Open()
            ' Columns not named in SET are left as stored. The key in WHERE selects the single
            ' header to replace.
            strPol = "UPDATE CntPol SET CntPol_Fec = @Fec, CntPol_BanOri = @BanOri, CntPol_CtaBanOri = @CtaBanOri, " & _
                     "CntPol_BanDes = @BanDes, CntPol_CtaBanDes = @CtaBanDes, CntPol_RfcBenef = @RfcBenef, " & _
                     "CntPol_NomBenef = @NomBenef, CntPol_DescPol = @DescPol, CntPol_Tc = @Tc, CntPol_MetPag = @MetPag " & _
                     "WHERE CntPol_Clave = @Clave"
            cmdPol = New SqlCommand(strPol, cnnBDCntPol)
            ' Only the date part of the picker value is stored, so the time of day is always
            ' midnight.
            cmdPol.Parameters.AddWithValue("@Fec", dtpFecha.Value.Date)
            cmdPol.Parameters.AddWithValue("@BanOri", PreparaParam(txtBanOriSat.Text))
            cmdPol.Parameters.AddWithValue("@CtaBanOri", PreparaParam(txtCtaOri.Text))
            cmdPol.Parameters.AddWithValue("@BanDes", PreparaParam(txtBanDesSat.Text))
            cmdPol.Parameters.AddWithValue("@CtaBanDes", PreparaParam(txtCtaDes.Text))
            cmdPol.Parameters.AddWithValue("@RfcBenef", PreparaParam(txtRfcBenef.Text))
            cmdPol.Parameters.AddWithValue("@NomBenef", PreparaParam(txtNomBenef.Text))
            cmdPol.Parameters.AddWithValue("@DescPol", PreparaParam(txtConcPol.Text))
            cmdPol.Parameters.AddWithValue("@Tc", decTc)
            cmdPol.Parameters.AddWithValue("@MetPag", PreparaParam(txtMetPag.Text))
            cmdPol.Parameters.AddWithValue("@Clave", strClavePol)
            cmdPol.ExecuteNonQuery()

            ' Lines are replaced as a whole. Every stored line for the key is deleted, then one
            ' row is inserted per view row, so lines removed in the grid disappear from CntCdx.
            strCdx = "DELETE CntCdx WHERE CntCdx_Clave = @Clave"
            cmdCdx = New SqlCommand(strCdx, cnnBDCntPol)
            cmdCdx.Parameters.AddWithValue("@Clave", strClavePol)
            cmdCdx.ExecuteNonQuery()
            cmdCdx.Dispose()

            ' The INSERT has no column list, so the ten values must follow the column order of
            ' CntCdx.
            strCdx = "INSERT INTO CntCdx VALUES (@Clave, @Cta, @Nom, @Des, @Ref, @Deb, @Hab, @Uuid, @Rfc, @Tc)"
            ' The default view shows current rows only. Rows removed with davCdx.Delete are
            ' skipped here, e.g. 5 loaded rows with 1 deleted give 4 inserts.
            For intI = 0 To davCdx.Count - 1
                cmdCdx = New SqlCommand(strCdx, cnnBDCntPol)
                cmdCdx.Parameters.AddWithValue("@Clave", strClavePol)
                cmdCdx.Parameters.AddWithValue("@Cta", PreparaParam(davCdx(intI)("aCta").ToString))
                cmdCdx.Parameters.AddWithValue("@Nom", PreparaParam(davCdx(intI)("aNom").ToString))
                cmdCdx.Parameters.AddWithValue("@Des", PreparaParam(davCdx(intI)("aDes").ToString))
                cmdCdx.Parameters.AddWithValue("@Ref", PreparaParam(davCdx(intI)("aRef").ToString))
                ' CDec throws on a DBNull or non-numeric amount. Control then jumps to Catch, so
                ' the remaining inserts and the security log are skipped.
                cmdCdx.Parameters.AddWithValue("@Deb", CDec(davCdx(intI)("aDeb")))
                cmdCdx.Parameters.AddWithValue("@Hab", CDec(davCdx(intI)("aHab")))
                cmdCdx.Parameters.AddWithValue("@Uuid", PreparaParam(davCdx(intI)("aUuidCdx").ToString))
                cmdCdx.Parameters.AddWithValue("@Rfc", PreparaParam(davCdx(intI)("aRfcCdx").ToString))
                cmdCdx.Parameters.AddWithValue("@Tc", CDec(davCdx(intI)("aTcCdx")))
                cmdCdx.ExecuteNonQuery()
                cmdCdx.Dispose()
            Next

            ' Registra_seguridad reads strTipo and strActividad, so both are set just before the
            ' call. The log entry is written only after every insert has succeeded.
            strTipo = "M"
            strActividad = "Modificación: Póliza " & strClavePol & ", " & dtpFecha.Text
            Registra_seguridad()
        Catch ex As Exception
            ' When any step fails, the message is shown and the remaining steps are skipped. Rows
            ' already deleted or inserted on this connection are not restored.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdPol IsNot Nothing Then cmdPol.Dispose()
            If cmdCdx IsNot Nothing Then cmdCdx.Dispose()
            cnnBDCntPol.Close()
            cnnBDCntPol.Dispose()
        End Try
    End Sub
#End Region

#Region "Cuentas"
    Private Sub Agregar_espacios()
        ' Trimmed segments are joined without separators, so a blank middle segment shifts the
        ' later digits to the left.
        strClave = (txtCc1.Text.Trim() & txtCc2.Text.Trim() & txtCc3.Text.Trim() & txtCc4.Text.Trim()).Trim()
        strCtaContab = ""
        ' Segments are grouped in fours separated by spaces: "110101010001" gives "1101 0101 0001".
        Select Case Len(strClave)
            ' Keys of 1 or 2 characters are kept as they are because Mid returns whatever is
            ' available. Any length not listed, e.g. 3, 5 or 10, leaves strCtaContab empty.
            Case 4, 2, 1
                strCtaContab = Mid(strClave, 1, 4)
            Case 8
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4)
            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)
        End Select
    End Sub

    ''' <summary>
    ''' strNomCta holds the EXEC sp_Nom* text. strCtaM123 is Nothing when the account does not exist.
    ''' </summary>
    Private Sub Leer_NomCta()
        ' Resetting here means a failed query leaves strCtaM123 as Nothing, the same as an unknown
        ' account.
        strCtaM123 = Nothing
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            ' The command text is whatever strNomCta holds when this is called, so the caller must
            ' set it first.
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            ' ExecuteScalar returns the first column of the first row, or Nothing when the
            ' statement yields no rows.
            strCtaM123 = cmdNomCta.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdNomCta IsNot Nothing Then cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    Private Sub Mensaje_ErrorCuenta()
        ' Chr(13) splits the message into lines. strCtaContab and lblDesc must already describe
        ' the rejected account when this is called.
        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & lblDesc.Text & Chr(13) & "tiene subcuentas. ", _
                        "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
#End Region

End Class
End Namespace
