Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

#Region "Activar controles"
    ''' <summary>
    ''' Enables or disables the voucher type box and its lookup control as one unit.
    ''' Proceso_inicializar turns them on when a new voucher starts.
    ''' </summary>
    Private Sub Activar_tipo(ByVal bolValor As Boolean)
        txtTip.Enabled = bolValor
        ConTipPol.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' The four key segment boxes and ConCtas switch together. Verifica_Cc turns them off once a
    ''' non-empty key is entered, which moves the user on to the concept and amounts.
    ''' </summary>
    Private Sub Activar_cuenta(ByVal bolValor As Boolean)
        txtCc1.Enabled = bolValor
        txtCc2.Enabled = bolValor
        txtCc3.Enabled = bolValor
        txtCc4.Enabled = bolValor
        ConCtas.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Concept, debit, credit and their lookup and cancel controls switch as one group. They start
    ''' disabled in Proceso_inicializar and are enabled by Verifica_Cc only after an account key is
    ''' given.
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
    ''' Registering and printing are allowed together. Registra_EnGrid enables both as soon as a
    ''' line reaches the grid, and Proceso_inicializar disables them again.
    ''' </summary>
    Private Sub Activar_imprimir(ByVal bolValor As Boolean)
        Registrar.Enabled = bolValor
        Imprimir.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Proceso_inicializar starts a voucher with this control disabled.
    ''' </summary>
    Private Sub Activar_cancelar(ByVal bolValor As Boolean)
        Cancelar.Enabled = bolValor
    End Sub
#End Region

#Region "Grabar póliza"
    ''' <summary>
    ''' Takes the next folio of the type for the month from CntTipPol, then writes the header
    ''' (CntPol) and one CntCdx row per grid line, in the tables' column order.
    ''' </summary>
    Private Sub Grabar_poliza()
        ' An empty strFolio is the signal checked after the folio block. Any failure before the
        ' padded folio is built leaves it empty, and the save stops there.
        strFolio = ""
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDCnt
            cnnBDCntfolio.Open()
            ' lblMes.Text is joined into the column name, so the month picks the counter column:
            ' "03" gives CntTipPol_Folio03. The counter is incremented first and then read back,
            ' so the value read is the folio this voucher takes.
            strIncFolio = "UPDATE CntTipPol SET CntTipPol_Folio" & lblMes.Text & " = CntTipPol_Folio" & lblMes.Text & " + 1 WHERE CntTipPol_Clave = @Tip"
            cmdFolio = New SqlCommand(strIncFolio, cnnBDCntfolio)
            cmdFolio.Parameters.AddWithValue("@Tip", txtTip.Text)
            cmdFolio.ExecuteNonQuery()
            cmdFolio.Dispose()
            strIncFolio = "SELECT CntTipPol_Folio" & lblMes.Text & " FROM CntTipPol WHERE CntTipPol_Clave = @Tip"
            cmdFolio = New SqlCommand(strIncFolio, cnnBDCntfolio)
            cmdFolio.Parameters.AddWithValue("@Tip", txtTip.Text)
            ' A result of 0 is treated as a type with no counter row and takes the error branch.
            ' strFolio then stays empty and nothing is written.
            intFolio = cmdFolio.ExecuteScalar
            If intFolio = 0 Then
                MessageBox.Show("No existe el tipo de póliza " & txtTip.Text, "Tipo no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' The folio is left-padded to six digits, so 7 becomes "000007".
                strFolio = StrDup(6 - Len(intFolio.ToString), "0") & intFolio.ToString
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdFolio IsNot Nothing Then cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
        If strFolio = "" Then Exit Sub

        lblFolio.Text = strFolio
        ' The voucher key joins type, month and padded folio. Type "DI", month "03" and folio
        ' "000007" give "DI03000007". Every CntCdx line is written under this same key.
        strClavePol = txtTip.Text & lblMes.Text & strFolio
        strDescPol = txtConcPol.Text.Trim
        strMetPag = txtMetPag.Text
        Try
            ' An empty or non-numeric rate becomes 1, the same fallback Registra_EnGrid uses for
            ' its lines.
            decTc = CDec(txtTc.Text)
        Catch ex As Exception
            decTc = 1
        End Try

        Try
            cnnBDCntPol.ConnectionString = modstrcnnBDCnt
            cnnBDCntPol.Open()
            strPol = "INSERT INTO CntPol VALUES (@Clave, @Tip, @Mes, @Fol, @Fec, @Erp, @BanOri, @CtaBanOri, @BanDes, @CtaBanDes, " & _
                     "@RfcBenef, @NomBenef, @Uuid, @DescPol, @Tc, @MetPag, @NalExt)"
            cmdPol = New SqlCommand(strPol, cnnBDCntPol)
            cmdPol.Parameters.AddWithValue("@Clave", strClavePol)
            cmdPol.Parameters.AddWithValue("@Tip", txtTip.Text)
            cmdPol.Parameters.AddWithValue("@Mes", lblMes.Text)
            cmdPol.Parameters.AddWithValue("@Fol", strFolio)
            ' Only the date part of the picker is stored, so the time of day is dropped.
            cmdPol.Parameters.AddWithValue("@Fec", dtpFecha.Value.Date)
            cmdPol.Parameters.AddWithValue("@Erp", "CNT")
            ' PreparaParam sends blank bank, account, beneficiary and description fields as NULL
            ' rather than as empty text.
            cmdPol.Parameters.AddWithValue("@BanOri", PreparaParam(txtBanOriSat.Text))
            cmdPol.Parameters.AddWithValue("@CtaBanOri", PreparaParam(txtCtaOri.Text))
            cmdPol.Parameters.AddWithValue("@BanDes", PreparaParam(txtBanDesSat.Text))
            cmdPol.Parameters.AddWithValue("@CtaBanDes", PreparaParam(txtCtaDes.Text))
            cmdPol.Parameters.AddWithValue("@RfcBenef", PreparaParam(txtRfcBenef.Text))
            cmdPol.Parameters.AddWithValue("@NomBenef", PreparaParam(txtNomBenef.Text))
            cmdPol.Parameters.AddWithValue("@Uuid", PreparaParam(txtUuid.Text))
            cmdPol.Parameters.AddWithValue("@DescPol", PreparaParam(strDescPol))
            cmdPol.Parameters.AddWithValue("@Tc", decTc)
            cmdPol.Parameters.AddWithValue("@MetPag", PreparaParam(strMetPag))
            ' The national/foreign field is always written as NULL by this method.
            cmdPol.Parameters.AddWithValue("@NalExt", DBNull.Value)
            cmdPol.ExecuteNonQuery()

            strCdx = "INSERT INTO CntCdx VALUES (@Clave, @Cta, @Nom, @Des, @Ref, @Deb, @Hab, @Uuid, @Rfc, @Tc)"
            ' Rows are read through davCdx in the view's order, and all inserts share the
            ' connection opened above. If any insert throws, the catch shows the message and skips
            ' the audit entry below. Lines already inserted stay in the table.
            For intI = 0 To davCdx.Count - 1
                cmdCdx = New SqlCommand(strCdx, cnnBDCntPol)
                cmdCdx.Parameters.AddWithValue("@Clave", strClavePol)
                cmdCdx.Parameters.AddWithValue("@Cta", PreparaParam(davCdx(intI)("aCta").ToString))
                cmdCdx.Parameters.AddWithValue("@Nom", PreparaParam(davCdx(intI)("aNom").ToString))
                cmdCdx.Parameters.AddWithValue("@Des", PreparaParam(davCdx(intI)("aDes").ToString))
                cmdCdx.Parameters.AddWithValue("@Ref", PreparaParam(davCdx(intI)("aRef").ToString))
                ' Rows from Registra_EnGrid option "0" hold the text typed in txtDebe and
                ' txtHaber, so CDec converts it here. A value that does not convert throws and
                ' ends the loop in the catch.
                cmdCdx.Parameters.AddWithValue("@Deb", CDec(davCdx(intI)("aDeb")))
                cmdCdx.Parameters.AddWithValue("@Hab", CDec(davCdx(intI)("aHab")))
                cmdCdx.Parameters.AddWithValue("@Uuid", PreparaParam(davCdx(intI)("aUuidCdx").ToString))
                cmdCdx.Parameters.AddWithValue("@Rfc", PreparaParam(davCdx(intI)("aRfcCdx").ToString))
                cmdCdx.Parameters.AddWithValue("@Tc", CDec(davCdx(intI)("aTcCdx")))
                cmdCdx.ExecuteNonQuery()
                cmdCdx.Dispose()
            Next

            ' The audit entry is reached only after the header and every line were inserted. It
            ' records the voucher key and the picker's displayed date.
            strTipo = "A"
            strActividad = "Alta: Póliza " & strClavePol & ", " & dtpFecha.Text
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdPol IsNot Nothing Then cmdPol.Dispose()
            If cmdCdx IsNot Nothing Then cmdCdx.Dispose()
            cnnBDCntPol.Close()
            cnnBDCntPol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only text becomes DBNull, and anything else is trimmed, so "  ABC " is
    ''' stored as "ABC". Grid cells that are DBNull arrive here as "" through ToString, so they go
    ''' back to the database as NULL.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' Runs strDatos on cnnBDCntDia, which the caller has opened.
    ''' </summary>
    Private Sub Actualiza_Datos()
        ' Errors are shown and not rethrown, so the caller continues after a failed statement. The
        ' caller owns opening and closing cnnBDCntDia.
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCntDia)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
#End Region

#Region "Validaciones"
    ''' <summary>
    ''' Every line must be on an existing account below the major level, the voucher needs a
    ''' description, and then the payment data of its type is checked.
    ''' </summary>
    Private Function Validar_InfoPol() As Boolean
        ' strCtaContab is overwritten with each line's account. Leer_CtaContab2 also sets txtMon,
        ' strStaUuid and the reference box, so after a full pass these reflect the last line's
        ' account.
        For intI = 0 To davCdx.Count - 1
            strCtaContab = davCdx(intI)("aCta").ToString.Trim
            ' A bare major account such as "1105" (4 characters) is rejected, and so is an empty
            ' account. "1105 0001" (9 characters) passes on to the lookup.
            If Len(strCtaContab) <= 4 Then
                MessageBox.Show("Sólo se permiten movimientos a nivel subcuenta " & strCtaContab, "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Leer_CtaContab2()
            ' Leer_CtaContab2 resets bolExisteCnt to False before querying. A query error is
            ' therefore reported the same way as a missing account.
            If Not bolExisteCnt Then
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Next

        ' The description is trimmed first, so a description of spaces only is rejected.
        strDescPol = txtConcPol.Text.Trim
        If strDescPol = "" Then
            Beep()
            MessageBox.Show("Debe asignar una descripción de la póliza.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' The voucher is valid only if the payment data check also passes. That check runs after
        ' all line checks succeed.
        Return Validar_InfoTrans()
    End Function

    ''' <summary>
    ''' Bank and beneficiary data each payment type (strTraSat) requires. Types "3", "4" and "5"
    ''' require none here.
    ''' </summary>
    Private Function Validar_InfoTrans() As Boolean
        ' strTraSat comes from column 15 of the voucher type in Leer_TipPol, with "2" when that
        ' column is null. A value outside "0" to "5" matches no case and passes.
        Select Case strTraSat
            Case "0" 'transferencia directa
                ' Only an exactly empty box fails. The first missing field returns at once, so
                ' each call sets at most one error marker.
                If txtBanOriSat.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtBanOriSat, "Debe asignar clave de banco origen Sat")
                    Return False
                Else
                    ' Clearing the marker on success removes one left by an earlier failed
                    ' attempt.
                    ErrorProv.SetError(txtBanOriSat, "")
                End If
                If txtCtaOri.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtCtaOri, "Debe asignar cuenta de banco origen")
                    Return False
                Else
                    ErrorProv.SetError(txtCtaOri, "")
                End If

            ' A refund needs both origin and destination bank and account, then the RFC and the
            ' beneficiary name, checked in that order.
            Case "1" 'devolucion
                If txtBanOriSat.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtBanOriSat, "Debe asignar clave de banco origen Sat ")
                    Return False
                Else
                    ErrorProv.SetError(txtBanOriSat, "")
                End If
                If txtCtaOri.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtCtaOri, "Debe asignar cuenta de banco origen")
                    Return False
                Else
                    ErrorProv.SetError(txtCtaOri, "")
                End If
                If txtBanDesSat.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtBanDesSat, "Debe asignar clave de banco destino Sat ")
                    Return False
                Else
                    ErrorProv.SetError(txtBanDesSat, "")
                End If
                If txtCtaDes.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtCtaDes, "Debe asignar cuenta de banco destino")
                    Return False
                Else
                    ErrorProv.SetError(txtCtaDes, "")
                End If
                ' Validar_Rfc checks strTraSat again; it is "1" here, so the RFC rules apply.
                If Not Validar_Rfc() Then Return False
                If txtNomBenef.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtNomBenef, "Debe asignar Nombre del beneficiario ")
                    Return False
                Else
                    ErrorProv.SetError(txtNomBenef, "")
                End If

            ' A nominative cheque needs no bank data here, only the RFC, the beneficiary name and
            ' a known payment method.
            Case "2" 'pago cheques nominativos
                If Not Validar_Rfc() Then Return False
                If txtNomBenef.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtNomBenef, "Debe asignar Nombre del beneficiario ")
                    Return False
                Else
                    ErrorProv.SetError(txtNomBenef, "")
                End If
                ' The method of payment must exist in CntMetPag.
                strCveCat = txtMetPag.Text
                ' The query goes through strCat because Leer_Catalogo reads that field. Only
                ' bolExisteCat is used afterwards, and the description left in strDesCat is
                ' ignored.
                strCat = "SELECT * FROM CntMetPag WHERE CntMetPag_Cve = " & PreparaStr(strCveCat)
                Leer_Catalogo()
                If Not bolExisteCat Then
                    Beep()
                    ErrorProv.SetError(txtMetPag, "Debe asignar un método de pago ")
                    Return False
                Else
                    ErrorProv.SetError(txtMetPag, "")
                End If

            Case "3"    'compensacion saldos a favor
            Case "4"    'compensacion de servicios cfdi extranjero
            Case "5"    'tarjeta de credto
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Types "0", "1" and "2" need a beneficiary RFC of at least 12 characters on every line.
    ''' </summary>
    Private Function Validar_Rfc() As Boolean
        ' The beneficiary RFC box is checked first for emptiness, then for length.
        Select Case strTraSat
            Case "0", "1", "2" 'transferencia directa, devolucion, pago cheques nominativos
                If txtRfcBenef.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtRfcBenef, "Debe asignar el Rfc del beneficiario")
                    Return False
                Else
                    ErrorProv.SetError(txtRfcBenef, "")
                    ' Only a minimum length is enforced here: 11 characters fail and 12 pass.
                    If Len(txtRfcBenef.Text) < 12 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBenef, "Rfc del beneficiario inválido, debe ser de 12 o 13 caracteres ")
                        Return False
                    Else
                        ErrorProv.SetError(txtRfcBenef, "")
                    End If
                End If
            Case "3"    'compensacion saldos a favor
            Case "4"    'compensacion de servicios cfdi extranjero
            Case "5"    'tarjeta de credto
        End Select
        Return True
    End Function

    ''' <summary>
    ''' The line's amount (either side) and the beneficiary RFC must match those of the CFDI that
    ''' the folio lookup left in mdecTot and mRfc.
    ''' </summary>
    Private Function Validar_InfoUuid() As Boolean
        ' An amount that does not convert counts as 0. Amounts are rounded to two decimals before
        ' comparison.
        Try
            decDebe = Math.Round(CDec(txtDebe.Text), 2)
        Catch exc As Exception
            decDebe = 0
        End Try
        Try
            decHaber = Math.Round(CDec(txtHaber.Text), 2)
        Catch exc As Exception
            decHaber = 0
        End Try
        ' The side of the entry does not matter. A debit of 1,160.00 with credit 0, or a credit of
        ' 1,160.00 with debit 0, both give 1160.00.
        decTotFac = Math.Abs(decDebe - decHaber)
        ' Rounding the CFDI total to two decimals lets 1160.004 match a line of 1160.00.
        ' Math.Round on a decimal rounds a midpoint to the even digit, so 2.345 becomes 2.34.
        mdecTot = Math.Round(mdecTot, 2)
        If decTotFac <> mdecTot Then
            Beep()
            MessageBox.Show("No coincide el importe de la póliza  " & Format(decTotFac, "#,##0.00") _
                            & "," & vbCr & "con el del folio fiscal XML UUID_CFDI  " & Format(mdecTot, "#,##0.00") & "", "No autorizado...", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtUuid.Focus()
            Return False
        Else
            ErrorProv.SetError(txtUuid, "")
        End If
        ' The RFC is compared as exact text, so case and spaces must match. Unlike an amount
        ' mismatch, an RFC mismatch also clears the UUID box.
        If mRfc <> txtRfcBenef.Text Then
            Beep()
            MessageBox.Show("No coincide el Rfc del beneficiario  " & txtRfcBenef.Text _
                            & "," & vbCr & "con el del folio fiscal " & mRfc & "", "No autorizado...", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtUuid.Text = ""
            txtUuid.Focus()
            Return False
        Else
            ErrorProv.SetError(txtUuid, "")
        End If
        Return True
    End Function

    ''' <summary>
    ''' strCat holds the query. bolExisteCat is True when a row was found; column 1 goes to strDesCat.
    ''' </summary>
    Private Sub Leer_Catalogo()
        ' The results are reset before connecting, so a failed query leaves the catalog entry
        ' reported as not found.
        Try
            strDesCat = ""
            bolExisteCat = False
            cnnBDCntCat.ConnectionString = modstrcnnBDCnt
            cnnBDCntCat.Open()
            cmdCat = New SqlCommand(strCat, cnnBDCntCat)
            darCat = cmdCat.ExecuteReader
            If darCat.HasRows Then
                If darCat.Read Then
                    Try
                        ' A null description still counts as found; only strDesCat falls back to
                        ' "".
                        strDesCat = darCat.GetString(1).Trim
                    Catch ex As Exception
                        strDesCat = ""
                    End Try
                    bolExisteCat = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCat IsNot Nothing Then cmdCat.Dispose()
            If darCat IsNot Nothing Then darCat.Close()
            cnnBDCntCat.Close()
            cnnBDCntCat.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The message is built from strCtaContab and lblDesc.Text, so both must already describe the
    ''' account being rejected.
    ''' </summary>
    Private Sub Mensaje_ErrorCuenta()
        MessageBox.Show("Sólo se permiten movimientos a último nivel." & vbCr & "La cuenta " & vbCr & strCtaContab & " " & lblDesc.Text & vbCr & "tiene subcuentas. ", _
                        "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' strNomCta holds the EXEC sp_Nom* text. strCtaM123 is Nothing when the account does not exist.
    ''' </summary>
    Private Sub Leer_NomCta()
        ' Setting Nothing first means a failed call also leaves strCtaM123 as Nothing.
        strCtaM123 = Nothing
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            ' ExecuteScalar returns the first column of the first row, and Nothing when the
            ' procedure returns no row.
            strCtaM123 = cmdNomCta.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdNomCta IsNot Nothing Then cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub
#End Region

#Region "Folios fiscales"
    ''' <summary>
    ''' Appends two spaces and the line's UUID to every concept, for the printed voucher.
    ''' </summary>
    Private Sub Asignar_Uuid()
        ' The concept cells are changed in place, so calling this twice appends the UUID twice. A
        ' line with no UUID ends with two spaces. Unlike Registra_EnGrid, the result is not cut to
        ' 150 characters.
        For intI = 0 To davCdx.Count - 1
            Try
                ' A DBNull cell has no trim member, so the late-bound call throws and the value
                ' becomes "". "PAGO" with UUID "abc" gives "PAGO  abc".
                strDes = davCdx.Item(intI).Item("aDes").trim
            Catch ex As Exception
                strDes = ""
            End Try
            Try
                strUuid = davCdx.Item(intI).Item("aUuidCdx").trim
            Catch ex As Exception
                strUuid = ""
            End Try
            strDes = strDes & "  " & strUuid
            davCdx.Item(intI).Item("aDes") = strDes
        Next
    End Sub

    ''' <summary>
    ''' Creates the CFDI folders of the year set in Load (CreateDirectory makes the parents too).
    ''' </summary>
    Private Sub Verificar_CarpetaFE()
        ' Each folder is checked on its own, so an existing purchases folder does not stop the
        ' sales folder from being created.
        strDir = strPathCfdCom
        If Not (System.IO.Directory.Exists(strDir)) Then
            System.IO.Directory.CreateDirectory(strDir)
        End If
        strDir = strPathCfdVta
        If Not (System.IO.Directory.Exists(strDir)) Then
            System.IO.Directory.CreateDirectory(strDir)
        End If
    End Sub
#End Region

#Region "Pólizas de compras y facturación"
    ''' <summary>
    ''' Clone copies only the schema, and ImportRow then copies each row visible in davPoliza in
    ''' view order. Rows hidden by the view's filter are left out of datTabla, which is what the
    ''' purchase and invoicing procedures read.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()
        datTabla = davPoliza.Table.Clone
        For intI = 0 To davPoliza.Count - 1
            datTabla.ImportRow(davPoliza(intI).Row)
        Next intI
    End Sub

    ''' <summary>
    ''' Purchases of the day (frmCnt_IntCom): debits to the warehouse account(s) for the subtotal and
    ''' to the VAT account, and one credit line per document for its total. The document lines carry
    ''' the supplier's name and UUID; their account is assigned in the grid.
    ''' </summary>
    Private Sub Proceso_ExhibePolizaCompras()
        ' strUuid is cleared first, so the warehouse and VAT lines carry no UUID; only the
        ' document lines set one.
        strMsgCom = "COMPRAS " & modFecCom
        strUuid = ""
        ' With modChkAlm "1", each of array slots 1 to 100 that has a warehouse number gives its
        ' own debit line, and empty slots are skipped. Otherwise one line debits modCtaAlm for
        ' modDecTotal.
        If modChkAlm = "1" Then
            For intAlm = 1 To 100
                If modNumAlm(intAlm) <> "" Then
                    strCtaContab = modCtaCntAlm(intAlm)
                    lblDesc.Text = modNomCtaAlm(intAlm)
                    txtConc.Text = strMsgCom & " ALMACEN " & modNumAlm(intAlm)
                    decDeb = modDecTotAlm(intAlm)
                    decHab = 0
                    Registra_LineaInterfase()
                End If
            Next
        Else
            strCtaContab = modCtaAlm
            lblDesc.Text = modCtaAlmNom
            txtConc.Text = strMsgCom & " ALMACEN " & modAlm
            decDeb = modDecTotal
            decHab = 0
            Registra_LineaInterfase()
        End If
        ' A zero VAT amount produces no VAT line.
        If modDecIva <> 0 Then
            strCtaContab = modCtaIva
            lblDesc.Text = modCtaIvaNom
            txtConc.Text = strMsgCom & " IVA"
            decDeb = modDecIva
            decHab = 0
            Registra_LineaInterfase()
        End If
        ' Each document becomes a credit line with no account, the supplier name in the
        ' description label and the document number in the concept. A null aTot makes CDec throw,
        ' and this method does not catch it.
        For intJ = 0 To datTabla.Rows.Count - 1
            dr1 = datTabla.Rows(intJ)
            strCtaContab = ""
            lblDesc.Text = dr1("aNom").ToString.Trim
            txtConc.Text = strMsgCom & " FACTURA " & dr1("aFac").ToString.Trim
            decDeb = 0
            decHab = CDec(dr1("aTot"))
            strUuid = dr1("aUuid").ToString.Trim
            Registra_LineaInterfase()
        Next
    End Sub

    ''' <summary>
    ''' Invoicing of the day: one debit line per document for its total (customer name and UUID,
    ''' account assigned in the grid), and credits to the sales and VAT accounts.
    ''' </summary>
    Private Sub Proceso_ExhibePolizaFacturacion()
        ' Document debit lines come first, then the sales credit and the VAT credit, so the grid
        ' lists them in that order.
        strMsgFac = "FACTURACION " & modFecCom
        For intJ = 0 To datTabla.Rows.Count - 1
            dr1 = datTabla.Rows(intJ)
            strCtaContab = ""
            lblDesc.Text = dr1("aNom").ToString.Trim
            txtConc.Text = strMsgFac & " FACTURA " & dr1("aFac").ToString.Trim
            decDeb = CDec(dr1("aTot"))
            decHab = 0
            strUuid = dr1("aUuid").ToString.Trim
            Registra_LineaInterfase()
        Next
        ' Clearing strUuid keeps the last document's UUID off the sales and VAT lines.
        strUuid = ""
        strCtaContab = modCtaVta
        lblDesc.Text = modCtaVtaNom
        txtConc.Text = strMsgFac
        decDeb = 0
        decHab = modDecTotal
        Registra_LineaInterfase()
        If modDecIva <> 0 Then
            strCtaContab = modCtaIva
            lblDesc.Text = modCtaIvaNom
            txtConc.Text = strMsgFac & " IVA"
            decDeb = 0
            decHab = modDecIva
            Registra_LineaInterfase()
        End If
    End Sub

    ''' <summary>
    ''' Adds one grid line through Registra_EnGrid, as Registra_PolPro does, from strCtaContab,
    ''' lblDesc, txtConc, decDeb, decHab and strUuid, then clears the entry fields.
    ''' </summary>
    Private Sub Registra_LineaInterfase()
        ' The amounts are passed both as text and in decDeb and decHab, because Registra_EnGrid
        ' takes them from the text boxes under option "0" and from the variables under "1". For
        ' example, 1234.5 becomes "1,234.50".
        txtDebe.Text = Format(decDeb, "#,##0.00")
        txtHaber.Text = Format(decHab, "#,##0.00")
        ' Generated lines never carry a reference.
        txtRef.Text = ""
        mStaUuid = 1
        txtUuid.Text = strUuid
        Registra_EnGrid()
        ' The UUID box is cleared so the next generated line does not inherit this one's UUID.
        txtUuid.Text = ""
        mStaUuid = 0
        ' Inicializa_Movimiento clears amounts, description and, except for transfer type "0", the
        ' reference, and returns to add mode. The concept is cleared here because that method
        ' leaves it.
        Inicializa_Movimiento()
        txtConc.Text = ""
    End Sub
#End Region

#Region "Importar Arch. TXT"
    ''' <summary>
    ''' Both import variants read the same file layout (see Registrar_Polizas), so the file is
    ''' checked by the same rules.
    ''' </summary>
    Private Sub Validar_Archivo2()
        Validar_Archivo()
    End Sub

    ''' <summary>
    ''' Variant of Registrar_Polizas for modVecCnt character 25 = "1": each "M" line goes to the
    ''' grid as one line with both of its amounts (Registra_EnGrid takes them from decDeb and
    ''' decHab), without the per-line debit/credit entry. The file was validated first.
    ''' </summary>
    Private Sub Registrar_Polizas2()
        intMax = intKont
        Parametros_ProgressBar()

        ' The file is opened as channel 1. LineInput, EOF and FileClose must all use that same
        ' number.
        FileOpen(1, strTxt, OpenMode.Input)
        ' A "P" line saves the voucher built so far before starting the next, except for the first
        ' "P". The last voucher is saved after the loop, since no "P" follows it.
        bolPriPol = True

        Do Until EOF(1)
            PBar1.PerformStep()
            strLinea = LineInput(1)
            ' The first character selects the record kind. Lines starting with anything else are
            ' read, counted on the progress bar and ignored.
            strMov = Mid(strLinea, 1, 1)
            Select Case strMov
                Case "P"  'Partida
                    If bolPriPol = False Then
                        Cursor.Current = Cursors.WaitCursor
                        Proceso_GrabarPoliza_Boton()
                        Cursor.Current = Cursors.Default
                    End If
                    bolPriPol = False
                    ' The type is at columns 12 to 13. The date is read as day 3 to 4, month 5 to
                    ' 6 and year 7 to 10, and a date that does not build falls back to today.
                    strTp = Mid(strLinea, 12, 2)
                    Try
                        datFec = DateSerial(CInt(Mid(strLinea, 7, 4)), CInt(Mid(strLinea, 5, 2)), CInt(Mid(strLinea, 3, 2)))
                    Catch ex As Exception
                        datFec = Now.Date
                    End Try
                    txtTip.Text = strTp
                    Try
                        ' Assigning a value outside the picker's MinDate and MaxDate throws, which
                        ' sends it to the today fallback.
                        dtpFecha.Value = datFec.Date
                    Catch ex As Exception
                        dtpFecha.Value = Today.Date
                    End Try
                    ' Header fields are at fixed columns: origin bank 15 to 17, origin account 19
                    ' to 38, destination bank 40 to 42, destination account 44 to 63, RFC 65 to
                    ' 77, name 79 to 158, payment method 160 to 161 and rate 163 to 177. Mid
                    ' returns "" when the line is shorter than the start column.
                    txtBanOriSat.Text = Mid(strLinea, 15, 3)
                    txtCtaOri.Text = Mid(strLinea, 19, 20)
                    txtBanDesSat.Text = Mid(strLinea, 40, 3)
                    txtCtaDes.Text = Mid(strLinea, 44, 20)
                    txtRfcBenef.Text = Mid(strLinea, 65, 13)
                    txtNomBenef.Text = Mid(strLinea, 79, 80)
                    txtMetPag.Text = Mid(strLinea, 160, 2)
                    Try
                        ' The rate is normalized to five decimals, and a blank or bad field gives
                        ' "1.00000".
                        txtTc.Text = Format(CDec(Mid(strLinea, 163, 15)), "###0.00000")
                    Catch ex As Exception
                        txtTc.Text = Format(1, "###0.00000")
                    End Try

                Case "M"  'Movimiento
                    ' Movement fields are at fixed columns: account 3 to 21, which fits "XXXX XXXX
                    ' XXXX XXXX", debit 23 to 37, credit 39 to 53, reference 55 to 62, concept 64
                    ' to 213, RFC 215 to 227, UUID 229 to 264 and rate 266 to 280.
                    strCtaContab = Mid(strLinea, 3, 19).Trim
                    Try
                        decDeb = CDec(Mid(strLinea, 23, 15))
                    Catch ex As Exception
                        decDeb = 0
                    End Try
                    Try
                        decHab = CDec(Mid(strLinea, 39, 15))
                    Catch ex As Exception
                        decHab = 0
                    End Try
                    strRef = Mid(strLinea, 55, 8).Trim
                    strDes = Mid(strLinea, 64, 150).Trim
                    ' The account goes through modClaveCnt so that Asigna_txtCC fills the segment
                    ' boxes and Verifica_Cc loads the descriptions, exactly as a typed key would.
                    ' A blank account reuses the previous one.
                    modClaveCnt = strCtaContab
                    Asigna_txtCC()
                    Verifica_Cc()
                    txtConc.Text = strDes
                    txtRef.Text = strRef
                    txtRfcBenef.Text = Mid(strLinea, 215, 13)
                    ' A blank RFC becomes "XXXX000000000", 13 characters, which meets the length
                    ' Validar_Rfc requires.
                    If txtRfcBenef.Text = "" Then
                        txtRfcBenef.Text = "XXXX000000000"
                    End If
                    txtDebe.Text = Format(decDeb, "#,##0.00")
                    txtHaber.Text = Format(decHab, "#,##0.00")
                    mStaUuid = 1
                    txtUuid.Text = Mid(strLinea, 229, 36)
                    If txtUuid.Text = "" Or txtUuid.Text = StrDup(36, "0") Then
                        txtUuid.Text = "00000000-0000-0000-0000-000000000000"
                    End If
                    mStaUuid = 0
                    Try
                        txtTc.Text = Format(CDec(Mid(strLinea, 266, 15)), "###0.00000")
                    Catch ex As Exception
                        txtTc.Text = Format(1, "###0.00000")
                    End Try
                    Registrar_Grid()
            End Select
        Loop
        ' This saves the final voucher, since no later "P" line triggers its save.
        Cursor.Current = Cursors.WaitCursor
        Proceso_GrabarPoliza_Boton()
        Cursor.Current = Cursors.Default

        FileClose(1)
        PBar1.Visible = False
        strTipo = "P"
        strActividad = "Proceso automático: Se registraron " & intKP.ToString & " pólizas del archivo " & strTxt
        ' The audit text is cut to 200 characters because it includes the file path.
        strActividad = Mid(strActividad, 1, 200)
        Registra_seguridad()
        Beep()
        MessageBox.Show("Fueron registradas " & intKP.ToString & " pólizas.", "Registro exitoso...", MessageBoxButtons.OK)
        Try
            ' The imported file is deleted after the success message. An error while deleting is
            ' ignored, so the file may remain.
            Kill(strTxt)
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
End Namespace
