' Captures the debit and credit lines of a voucher (póliza) and keeps the grid of lines in step
' with what is typed. Key handlers accept only numeric input and let only one side, debit or
' credit, hold an amount. Proceso_Haber validates the amount and then, depending on strTraSat,
' registers the line at once or asks first for reference, beneficiary or a 36-character folio;
' typing a full folio in txtUuid checks it against CntCdx and registers the line. A grid
' double-click loads a line for editing, with btnModificar or btnBorrar finishing it, and the
' form-level flag bolModUuid pauses folio registration until then. The loaders fill DataViews from
' vwPolCdx or vwPro and pass each row through Registra_EnGrid.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Management
Imports System.ServiceModel

Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

#Region "Eventos del formulario"

    ''' <summary>
    ''' Enter, Tab and Escape are marked handled so they never add a character to the box. Otherwise
    ''' only digits, control keys such as backspace, "." and "-" get through. Text that still does
    ''' not parse, such as "1.2.3", is caught later when CDec formats the amount.
    ''' </summary>
    Private Sub txtDebe_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDebe.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            ' Acepta numeros, retroceso y decimales.
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A nonzero credit sends focus straight back to the credit box, so a line cannot hold both
    ''' amounts. Val("0.00") is 0, so a credit already formatted as zero does not redirect.
    ''' </summary>
    Private Sub txtDebe_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebe.GotFocus
        If Val(txtHaber.Text) <> 0 Then
            txtHaber.Focus()
        End If
    End Sub

    ''' <summary>
    ''' When the credit is nonzero, txtDebe_GotFocus sends focus straight back here, so Up or Escape
    ''' only reaches the debit box on a zero-credit line.
    ''' </summary>
    Private Sub txtHaber_KeyUp(sender As Object, e As KeyEventArgs) Handles txtHaber.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDebe.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Validar_Rfc can block the commit, and an empty credit box keeps focus here. After
    ''' Proceso_Haber, a type "PN" voucher re-enables the folio box so a folio can be typed for the
    ''' line.
    ''' </summary>
    Private Sub txtHaber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHaber.KeyDown
        'Registra el haber y revisa si la cuenta y el concepto no se repiten
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Not Validar_Rfc() Then Exit Sub
            If Len(txtHaber.Text) = 0 Then
                txtHaber.Focus()
                Exit Sub
            End If

            Proceso_Haber()
            If txtTip.Text = "PN" Then
                txtUuid.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Forces the debit to zero, formats and checks the credit, applies Validar_InfoTrans, and then
    ''' registers the line or moves focus to the fields that strTraSat still needs.
    ''' </summary>
    Private Sub Proceso_Haber()
        ' The debit is set to "0" and then formatted to "0.00", so every line committed from the
        ' credit side carries a zero debit.
        txtDebe.Text = "0"
        txtDebe.Text = Format(CDec(txtDebe.Text), "#,##0.00")
        ' Formats with thousands separators and two decimals, so 1234.5 becomes "1,234.50". If
        ' CDec throws, the box is cleared and refocused and nothing is registered.
        Try
            txtHaber.Text = Format(CDec(txtHaber.Text), "#,##0.00")
        Catch ex As Exception
            MessageBox.Show("Importe " & txtHaber.Text & " inválido. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHaber.Text = ""
            txtHaber.Focus()
            Exit Sub
        End Try
        ' Unless the first character of modVecCnt is "1", a line with both amounts zero is
        ' refused. Val stops at the comma, so "1,234.50" reads as 1, which is still nonzero, while
        ' "0.00" reads as 0 and is rejected.
        If Mid(modVecCnt, 1, 1) <> "1" Then
            If Val(txtDebe.Text) = 0 And Val(txtHaber.Text) = 0 Then
                MessageBox.Show("Debe indicar un importe.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDebe.Focus()
                Exit Sub
            End If
        End If

        If Not Validar_InfoTrans() Then Exit Sub

        ' Types "3" and "4" with strStaUuid "S" do not register yet. Focus moves to the
        ' beneficiary (and, for "4", the foreign document), and the line is registered later, when
        ' a full folio is typed. All other types, and an import (bolImpPol), register right away.
        Select Case strTraSat
            Case "3"
                ' The line is not registered here. Disabling txtRef and txtUuid while enabling
                ' txtRfcBenef sends the user to the beneficiary next.
                If strStaUuid = "S" And Not bolImpPol Then
                    txtRef.Enabled = False
                    txtRfcBenef.Enabled = True
                    txtUuid.Enabled = False
                    txtRfcBenef.Focus()
                Else
                    Registrar_Grid()
                End If
            Case "4"
                ' Type "4" also needs the foreign document number, so focus goes to txtRef first;
                ' txtRef_KeyDown then leads on to the exchange rate.
                If strStaUuid = "S" And Not bolImpPol Then
                    txtRef.Enabled = True
                    txtRfcBenef.Enabled = True
                    txtUuid.Enabled = False
                    txtRef.Focus()
                Else
                    Registrar_Grid()
                    ' After a direct registration, the beneficiary and folio fields are cleared
                    ' and locked so their values do not carry into the next line.
                    txtRfcBenef.Text = ""
                    txtNomBenef.Text = ""
                    txtRfcBenef.Enabled = False
                    txtUuid.Text = ""
                    txtUuid.Enabled = False
                End If
            Case Else
                Registrar_Grid()
        End Select
    End Sub

    ''' <summary>
    ''' Same input filter as the debit box, so both amount fields accept the same characters.
    ''' </summary>
    Private Sub txtHaber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHaber.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            ' Acepta numeros, retroceso y decimales.
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of txtDebe_GotFocus: a nonzero debit keeps focus off the credit box.
    ''' </summary>
    Private Sub txtHaber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHaber.GotFocus
        If Val(txtDebe.Text) <> 0 Then
            txtDebe.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Moves from the reference field to the next input for the current strTraSat. Types "0" and
    ''' "4" refuse to move on with an empty reference, and all other types go to the concept with no
    ''' check. Calling SetError with "" clears the error marker.
    ''' </summary>
    Private Sub txtRef_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRef.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            'Validar número de cheque
            Select Case strTraSat
                Case "0"
                    'CHEQUE
                    If Len(txtRef.Text) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRef, "Debe indicar el número de cheque")
                        txtRef.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtRef, "")
                    End If

                    txtConc.Focus()
                Case "4"
                    'DOCUMENTO EXTRANJERO
                    If Len(txtRef.Text) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRef, "Debe indicar el número de documento extranjero")
                        txtRef.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtRef, "")
                    End If
                    txtRfcBenef.Enabled = True
                    txtTc.Focus()
                Case Else
                    txtConc.Focus()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only shows or clears the length error. Registration happens in txtUuid_TextChanged once the
    ''' text reaches MaxLength, not on Enter.
    ''' </summary>
    Private Sub txtUuid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUuid.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtUuid.Text) <> 36 Then
                Beep()
                ErrorProv.SetError(txtUuid, "El folio fiscal debe ser de 36 caracteres")
                txtUuid.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtUuid, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change but acts only when the text length equals MaxLength. Nothing happens
    ''' when mStaUuid is 1 or while a grid line is being edited (bolModUuid). Clearing the box
    ''' inside this handler raises it again, but a length of 0 exits at once.
    ''' </summary>
    Private Sub txtUuid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUuid.TextChanged
        If Len(txtUuid.Text) = txtUuid.MaxLength Then
            If mStaUuid = 1 Then
            Else
                If bolModUuid = True Then
                Else
                    If Not Validar_Rfc() Then Exit Sub

                    strUuid = txtUuid.Text
                    ' A folio of 36 zeros skips every lookup and registers the line directly.
                    If strUuid <> StrDup(36, "0") Then
                        '**************************************************
                        'Obtiene la información del folio fiscal expresado.
                        '**************************************************
                        If bolNuevoCdx Then
                            ' Only new lines (bolNuevoCdx) are checked against CntCdx. Lines
                            ' loaded by a grid double-click have bolNuevoCdx False and register
                            ' without the lookup.
                            Leer_Asignacion()
                            'Verifica que el Uuid se haya asignado.
                            If bolAsig Then
                                ' For a folio already in CntCdx, position 25 of modVecCnt picks
                                ' the response. "0" names the voucher in strCvePol and clears the
                                ' box, "1" clears it silently, and any other value leaves the text
                                ' in place without registering.
                                Select Case Mid(modVecCnt, 25, 1)
                                    Case "0"
                                        Beep()
                                        MessageBox.Show("El folio fiscal " & strUuid & ", " & vbCr &
                                        "ya está asignado a la póliza " & strCvePol,
                                        "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        txtUuid.Text = ""
                                        txtUuid.Focus()
                                        Exit Sub
                                    Case "1"
                                        txtUuid.Text = ""
                                        txtUuid.Focus()
                                        Exit Sub
                                End Select
                            Else
                                'Verifica que no se repita el Uuid.
                                If Mid(modVecCnt, 15, 1) <> "1" Then
                                    If Not Validar_InfoUuid() Then Exit Sub
                                    Registrar_Movimiento()
                                Else
                                    Registrar_Movimiento()
                                End If
                            End If
                        Else
                            Registrar_Movimiento()
                        End If
                    Else
                        Registrar_Movimiento()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Registra_EnGrid runs first, while the controls still hold the line; the calls after it then
    ''' clear the capture fields and return focus to the first account box.
    ''' </summary>
    Private Sub Registrar_Movimiento()
        Registra_EnGrid()
        Activar_cuenta(True)
        Inicializar_cuenta()
        Inicializa_Movimiento()
        Activar_concepto(False)
        Activar_cancelar(True)
        txtUuid.Text = ""
        txtRfcBenef.Text = ""
        txtNomBenef.Text = ""
        btnBorrar.Visible = False
        btnModificar.Visible = False

        ' Extra clearing for each type: "3" locks the beneficiary and folio fields and hides lblE,
        ' and "4" also clears and locks the reference.
        Select Case strTraSat
            Case "3"
                txtRfcBenef.Text = ""
                txtNomBenef.Text = ""
                txtRfcBenef.Enabled = False
                txtUuid.Text = ""
                txtUuid.Enabled = False
                lblE.Visible = False
            Case "4"
                txtRef.Text = ""
                txtRef.Enabled = False
                txtRfcBenef.Text = ""
                txtNomBenef.Text = ""
                txtRfcBenef.Enabled = False
        End Select

        txtCc1.Focus()
    End Sub

#End Region

#Region "Verifica la asignación del folio fiscal"
    ''' <summary>
    ''' Looks up strUuid in CntCdx with a parameterised query. If a row exists, bolAsig becomes True
    ''' and strCvePol takes column 1, trimmed. Errors are shown in a message box, and Finally
    ''' releases the reader, command, adapter and connection.
    ''' </summary>
    Private Sub Leer_Asignacion()
        Try
            ' Both outputs are reset first, so a failed open or query leaves bolAsig False and the
            ' caller treats the folio as unassigned.
            bolAsig = False
            strCvePol = ""
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()


            'Verifica si ya esta asignado el uuid.
            strCdx2 = "SELECT * FROM CntCdx WHERE CntCdx_Uuid = @Uuid"
            cmdCdx2 = New SqlCommand(strCdx2, cnnBDCnt2)
            cmdCdx2.Parameters.AddWithValue("@Uuid", strUuid)
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt2)
            dapCdx2.SelectCommand.Parameters.AddWithValue("@Uuid", strUuid)
            darCdx2 = cmdCdx2.ExecuteReader 'Abre el datareader
            If darCdx2.HasRows Then
                If darCdx2.Read Then
                    Try
                        ' GetString throws when column 1 is not a string (for example DBNull); the
                        ' folio still counts as assigned, with an empty strCvePol.
                        strCvePol = darCdx2.GetString(1).Trim
                    Catch ex As Exception
                        strCvePol = ""
                    End Try
                    bolAsig = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            If cmdCdx2 IsNot Nothing Then cmdCdx2.Dispose()
            dapCdx2.Dispose()
            If darCdx2 IsNot Nothing Then darCdx2.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same CntCdx lookup as Leer_Asignacion and sets bolAsig and strCvePol the same way.
    ''' </summary>
    Private Sub Leer_Asignacion2()
        Try
            bolAsig = False
            strCvePol = ""
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()

            'Verifica si ya esta asignado el uuid.
            strCdx2 = "SELECT * FROM CntCdx WHERE CntCdx_Uuid = @Uuid"
            cmdCdx2 = New SqlCommand(strCdx2, cnnBDCnt2)
            cmdCdx2.Parameters.AddWithValue("@Uuid", strUuid)
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt2)
            dapCdx2.SelectCommand.Parameters.AddWithValue("@Uuid", strUuid)
            darCdx2 = cmdCdx2.ExecuteReader 'Abre el datareader
            If darCdx2.HasRows Then
                If darCdx2.Read Then
                    Try
                        strCvePol = darCdx2.GetString(1).Trim
                    Catch ex As Exception
                        strCvePol = ""
                    End Try
                    bolAsig = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            If cmdCdx2 IsNot Nothing Then cmdCdx2.Dispose()
            dapCdx2.Dispose()
            If darCdx2 IsNot Nothing Then darCdx2.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Does nothing when the grid has no current row (-1). The grid's row index is used directly as
    ''' the DataView index, so both must stay in the same order. The totals are then recalculated
    ''' and bolModUuid is cleared, so typing a folio registers lines again.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If grdCdx.CurrentRowIndex = -1 Then Exit Sub

        davCdx.Delete(grdCdx.CurrentRowIndex)
        Calcula_total()
        bolModUuid = False

        btnBorrar.Visible = False
        btnModificar.Visible = False
        Activar_cuenta(True)
        Inicializar_cuenta()
        Inicializa_Movimiento()
        Activar_concepto(False)
        Activar_cancelar(True)
        txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' bolModUuid stays True while the edited line is checked and written, so folio changes made
    ''' meanwhile do not register a second line. If Validar_Rfc fails, the sub exits before the
    ''' reset and the flag stays True.
    ''' </summary>
    Private Sub btnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificar.Click
        bolModUuid = True
        If Not Validar_Rfc() Then Exit Sub

        ' The four account segments are joined with single spaces and trimmed. For example, "1101"
        ' with the other boxes empty gives length 4 and is refused, while "1101 0001" gives length
        ' 9 and is saved.
        strCtaContab = (txtCc1.Text.Trim & " " & txtCc2.Text.Trim & " " & txtCc3.Text.Trim & " " & txtCc4.Text.Trim).Trim
        ' The result is read from bolExisteCnt, and strDesc supplies the account name shown in
        ' both messages.
        Leer_CtaContab()
        If bolExisteCnt Then
            Select Case Len(strCtaContab)
                Case 0, 1, 4
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & vbCr &
                                    "La cuenta " & strCtaContab & " " & strDesc & vbCr &
                                    "es una cuenta de mayor. " _
                                    , "Cuenta contable no autorizada", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc2.Focus()
                Case Else
                    Proceso_BorraModifica()
            End Select
        Else
            MessageBox.Show("No existe la cuenta contable " & vbCr &
                            "La cuenta " & strCtaContab & " " & strDesc & vbCr _
                            , "Cuenta contable no autorizada", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCc2.Focus()
        End If
        bolModUuid = False
    End Sub

    ''' <summary>
    ''' Both amounts must parse; an empty box makes CDec throw, and then nothing is written and
    ''' focus returns to the debit. After Registra_EnGrid, the edit buttons are hidden and the
    ''' capture fields are reset.
    ''' </summary>
    Private Sub Proceso_BorraModifica()
        Try
            txtDebe.Text = Format(CDec(txtDebe.Text), "#,##0.00")
            txtHaber.Text = Format(CDec(txtHaber.Text), "#,##0.00")
        Catch ex As Exception
            MessageBox.Show("Importe inválido. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDebe.Focus()
            Exit Sub
        End Try

        Registra_EnGrid()
        btnBorrar.Visible = False
        btnModificar.Visible = False

        Activar_cuenta(True)
        Inicializar_cuenta()
        Inicializa_Movimiento()
        Activar_concepto(False)
        Activar_cancelar(True)

        txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' Loads the selected grid line back into the capture fields for editing and shows the delete
    ''' and modify buttons. lblReg must hold a positive count, or nothing is loaded.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        'Modifica la informacion del grid
        Dim intTemp As Integer

        ' Calcula_total can move the grid's current row, so the index is saved before it runs and
        ' restored after.
        intTemp = grdCdx.CurrentRowIndex
        Calcula_total()
        grdCdx.CurrentRowIndex = intTemp
        If Val(lblReg.Text) <= 0 Then Exit Sub

        ' modClaveCnt is set before Asigna_txtCC is called, so the account boxes follow the
        ' selected line.
        modClaveCnt = davCdx.Item(grdCdx.CurrentRowIndex)("aCta").ToString.Trim
        ' bolModUuid is still True when this handler ends; btnModificar_Click or btnBorrar_Click
        ' clears it. Until then, typing a folio does not register a line.
        bolModUuid = True
        Asigna_txtCC()
        lblDesc.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aNom").ToString.Trim
        txtConc.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aDes").ToString.Trim
        txtRef.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aRef").ToString
        ' Amounts get two decimals and the exchange rate gets five, so 17.5 shows as "17.50000".
        txtDebe.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex)("aDeb").ToString), "#,##0.00")
        txtHaber.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex)("aHab").ToString), "#,##0.00")

        txtTc.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex)("aTcCdx").ToString), "##0.00000")

        grdCdx.Select(grdCdx.CurrentRowIndex)
        btnBorrar.Visible = True
        btnModificar.Visible = True
        ' With bolNuevoCdx False, a folio typed for this line later skips the CntCdx assignment
        ' check.
        bolNuevoCdx = False

        Verifica_Cc()
        Activar_cuenta(True)
        Activar_concepto(True)
        Activar_imprimir(False)

        ' Restores the fields for each type. For "3" the RFC and folio come back, and for "PN"
        ' vouchers the RFC is locked. For "4" the reference and RFC come back, and txtTc is
        ' overwritten with the raw column text, dropping the five-decimal format.
        Select Case strTraSat
            Case "3"
                txtRef.Enabled = False
                txtRfcBenef.Enabled = True
                txtRfcBenef.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aRfcCdx").ToString
                txtUuid.Enabled = True
                txtUuid.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aUuidCdx").ToString
                lblE.Visible = True
                If txtTip.Text = "PN" Then
                    txtRfcBenef.Enabled = False
                End If
            Case "4"
                txtRef.Enabled = True
                txtRef.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aRef").ToString
                txtRfcBenef.Enabled = True
                txtRfcBenef.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aRfcCdx").ToString
                txtTc.Text = davCdx.Item(grdCdx.CurrentRowIndex)("atCCdx").ToString
        End Select

        txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' Publishes the voucher key and date through module fields and reloads its lines from vwPolCdx
    ''' into davCdx. It then sets the report parameters and opens frmImpReporte modally over
    ''' modDataView. If loading fails, the error is shown but the report still opens with whatever
    ''' davCdx held.
    ''' </summary>
    Private Sub Imprimir_Poliza()
        strClave = strClavePol
        strPoliza = txtTip.Text & lblFolio.Text
        modFechaPol = dtpFecha.Text
        modClavePol = strClave

        Try
            'Exhibe los movimientos de la póliza.
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            strCdx = "SELECT * FROM vwPolCdx WHERE aCve = @Cve"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")
            If dasCdx Is Nothing = False Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try

        Try
            modRep = 6
            modStaExhRep = 1
            modFecImp = dtpFecha.Value.ToShortDateString
            ' modFecSta is a blank when the voucher date is today and "f" for any other date.
            If dtpFecha.Value.ToShortDateString = Today.Date.ToShortDateString Then
                modFecSta = " "
            Else
                modFecSta = "f"
            End If

            ' Asignar_Uuid runs only when position 28 of modVecCnt is not "1" and position 24 is
            ' "1".
            If Mid(modVecCnt, 28, 1) <> "1" Then
                '**************************************************
                'Obtiene el uuid asignado del proceso de enlaces.
                '**************************************************
                If Mid(modVecCnt, 24, 1) = "1" Then
                    Asignar_Uuid()
                End If
            End If

            modDataView = davCdx
            ' When mMet is 2 the report window opens minimised. Any exception in this block is
            ' swallowed without a message.
            If (mMet = 2) Then
                frmImpReporte.WindowState = FormWindowState.Minimized
            End If
            frmImpReporte.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the lines for strClave into dasCdx, datCdx and davCdx, so strClave must be set
    ''' before calling. On error, a message is shown and the previous view stays in place.
    ''' </summary>
    Private Sub Exhibe_cdx()
        Try
            'Exhibe los movimientos de la póliza.
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            strCdx = "SELECT * FROM vwPolCdx WHERE aCve = @Cve"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")
            If dasCdx Is Nothing = False Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the rows of vwPro whose aPol equals modPolPro into separate objects, so davCdx is not
    ''' replaced. The Exit Sub in Catch still runs Finally and skips the replay.
    ''' </summary>
    Private Sub Carga_PolPro()
        Try
            'Recupera la información de la póliza.
            cnnBDCntPolPro.ConnectionString = modstrcnnBDCnt
            cnnBDCntPolPro.Open()
            strPolPro = "SELECT * FROM vwPro WHERE aPol = @Pol"
            dapPolPro.SelectCommand = New SqlCommand(strPolPro, cnnBDCntPolPro)
            dapPolPro.SelectCommand.Parameters.AddWithValue("@Pol", modPolPro)
            dasPolPro = New DataSet
            dapPolPro.Fill(dasPolPro, "tblPolPro")
            datPolPro = dasPolPro.Tables("tblPolPro")
            If dasPolPro IsNot Nothing Then
                davPolPro = New DataView
                davPolPro = dasPolPro.Tables("tblPolPro").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            dapPolPro.Dispose()
            dasPolPro.Dispose()
            cnnBDCntPolPro.Close()
            cnnBDCntPolPro.Dispose()
        End Try
        ' Runs after Finally only when loading succeeded.
        Registra_PolPro()
    End Sub

    ''' <summary>
    ''' Replays each loaded row through Registra_EnGrid, setting strCtaContab and the controls first
    ''' because Registra_EnGrid takes the line from them. Amounts are copied unformatted and the
    ''' reference is cleared. An empty result skips the loop and only resets the fields. intJ and
    ''' dr3 are form-level fields, not locals.
    ''' </summary>
    Private Sub Registra_PolPro()
        ' The count comes from the unfiltered default view of the freshly filled table, so it
        ' equals the number of table rows indexed below.
        For intJ = 0 To davPolPro.Count - 1
            dr3 = dasPolPro.Tables("tblPolPro").Rows(intJ)
            strCtaContab = dr3.Item("aCta")
            lblDesc.Text = dr3.Item("aNom")
            txtConc.Text = dr3.Item("aDes")
            txtDebe.Text = dr3.Item("aDeb")
            txtHaber.Text = dr3.Item("aHab")
            txtRef.Text = ""
            Registra_EnGrid()
        Next

        Activar_cuenta(True)
        Inicializar_cuenta()
        Inicializa_Movimiento()
        Activar_concepto(False)
        Activar_cancelar(True)
        btnBorrar.Visible = False
        btnModificar.Visible = False

        txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' Reads the lines of voucher modClavePol from vwPolCdx into the PolCdx objects, leaving the
    ''' grid's davCdx untouched. A load error shows a message and skips the replay.
    ''' </summary>
    Private Sub Carga_Pol()
        Try
            'Recupera la información de la póliza.
            cnnBDCntPolCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntPolCdx.Open()
            strPolCdx = "SELECT * FROM vwPolCdx WHERE aCve = @Cve"
            dapPolCdx.SelectCommand = New SqlCommand(strPolCdx, cnnBDCntPolCdx)
            dapPolCdx.SelectCommand.Parameters.AddWithValue("@Cve", modClavePol)
            dasPolCdx = New DataSet
            dapPolCdx.Fill(dasPolCdx, "tblPolCdx")
            datPolCdx = dasPolCdx.Tables("tblPolCdx")
            If dasPolCdx Is Nothing = False Then
                davPolCdx = New DataView
                davPolCdx = dasPolCdx.Tables("tblPolCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            dapPolCdx.Dispose()
            dasPolCdx.Dispose()
            cnnBDCntPolCdx.Close()
            cnnBDCntPolCdx.Dispose()
        End Try

        ' Runs after Finally only when loading succeeded.
        Registra_PolCdx()
    End Sub

    ''' <summary>
    ''' Same replay as Registra_PolPro over tblPolCdx: each row's account, name, concept and amounts
    ''' go through the controls into Registra_EnGrid, and then the capture fields are reset once.
    ''' </summary>
    Private Sub Registra_PolCdx()
        For intJ = 0 To davPolCdx.Count - 1
            dr3 = dasPolCdx.Tables("tblPolCdx").Rows(intJ)
            strCtaContab = dr3.Item("aCta")
            lblDesc.Text = dr3.Item("aNom")
            txtConc.Text = dr3.Item("aDes")
            txtDebe.Text = dr3.Item("aDeb")
            txtHaber.Text = dr3.Item("aHab")
            txtRef.Text = ""
            Registra_EnGrid()
        Next

        Activar_cuenta(True)
        Inicializar_cuenta()
        Inicializa_Movimiento()
        Activar_concepto(False)
        Activar_cancelar(True)
        btnBorrar.Visible = False
        btnModificar.Visible = False

        txtCc1.Focus()
    End Sub

End Class
End Namespace
