' Handles keyboard entry of one movement line on this form: four account-segment boxes, a concept,
' a debit or credit amount and a reference, with Enter, Down, Up and Escape moving focus between
' the boxes. The amount handlers format the amount, check the account through Validar_Cuenta, then
' add the line with Registra_EnGrid and clear the entry boxes for the next line. Validar_Info
' rechecks every line already in davCdx, the header description and the fields that the strTraSat
' code requires. Methods pass results through shared form fields such as strCtaContab,
' bolExisteCnt, bolExisteNivInf and bolAsig, so each caller reads a flag right after the call that
' sets it.
Imports System.Data.SqlClient
Imports System.Text
Imports ZipForge
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security.Cryptography.X509Certificates
Imports CrystalDecisions.Shared

Namespace TeldeLio
Partial Public Class frmCnt_ManModPol
    Inherits System.Windows.Forms.Form


    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        ' Enter and Down are handled here. Up and Escape are handled by the concept box's KeyUp,
        ' which resets the line.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' The Case clauses are tried in order, so an empty box and lengths 1 to 3 are matched
            ' before the MaxLength case. Any other length does nothing.
            Select Case Len(txtCc4.Text)
                Case 0
                    Verifica_Cc()
                    ' After Verifica_Cc, a False flag lets entry continue to the concept. A True
                    ' flag means the account has lower levels, so the user is kept on the last
                    ' segment.
                    If bolExisteNivInf = False Then
                        Activar_cancelar(False)
                        txtConc.Focus()
                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & _
                          "La cuenta " & Chr(13) & strCtaContab & " " & lblDesc.Text & _
                          Chr(13) & "tiene subcuentas. ", _
                          "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Activar_cuenta(True)
                        txtCc4.Focus()
                    End If
                Case 1, 2, 3
                    ' Left-pads a short segment with zeros, for example "7" becomes "0007". Focus
                    ' does not move, so a second Enter sees a length of four, which reaches the
                    ' MaxLength case only when MaxLength is four.
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                Case txtCc4.MaxLength
                    Verifica_Cc()
                    txtConc.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        ' Enter, Tab and Escape are swallowed so they insert no character, because navigation is
        ' done in KeyDown and KeyUp. Digits and control keys such as Backspace pass through, and
        ' every other character is dropped.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        ' Sends focus back to an earlier empty segment, but only when txtCc3 is empty. With Cc1
        ' filled and Cc2 empty, focus goes to Cc2. With Cc2 filled, focus goes to Cc3 even if Cc1
        ' is empty.
        If Len(txtCc3.Text) = 0 Then
            If Len(txtCc2.Text) = 0 Then
                If Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    txtCc2.Focus()
                End If
            Else
                txtCc3.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the CntCdx row that matches strUuid. Afterwards bolAsig tells whether a row was
    ''' found and strCvePol holds its second column, trimmed.
    ''' </summary>
    Private Sub Leer_Asignacion()
        Try
            ' Both outputs are reset first, so a query failure leaves them at False and empty.
            bolAsig = False
            strCvePol = ""
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            strCdx2 = "SELECT * FROM CntCdx" & _
            " WHERE CntCdx_Uuid = @Uuid"
            cmdCdx2 = New SqlCommand(strCdx2, cnnBDCnt2)
            ' A null strUuid is sent as an empty string rather than as a database null.
            cmdCdx2.Parameters.AddWithValue("@Uuid", If(strUuid, ""))
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt2)
            darCdx2 = cmdCdx2.ExecuteReader()
            If darCdx2.HasRows Then
                If darCdx2.Read() Then
                    Try
                        ' A column value that is not a string makes GetString throw. The key then
                        ' stays empty, but bolAsig is still set because the row exists.
                        strCvePol = darCdx2.GetString(1).Trim
                    Catch exc As Exception
                        strCvePol = ""
                    End Try
                    bolAsig = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            ' The Finally block runs on success and on error, so the reader and the connection are
            ' closed on both paths.
            If cmdCdx2 IsNot Nothing Then cmdCdx2.Dispose()
            dapCdx2.Dispose()
            If darCdx2 IsNot Nothing Then darCdx2.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Up or Escape in the concept box abandons the line being entered. The account and movement
    ''' fields are cleared and entry restarts at the first account segment.
    ''' </summary>
    Private Sub txtConc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Activar_cuenta(True)
            Inicializar_cuenta()
            Inicializa_Movimiento()
            Activar_concepto(False)
            Activar_cancelar(True)
            txtCc1.Focus()
        End If
    End Sub

    Private Sub txtConc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtDebe.Focus()
        End If
    End Sub

    Private Sub txtConc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConc.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape in the debit box only steps back to the concept and keeps what was typed.
    ''' </summary>
    Private Sub txtDebe_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDebe.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtConc.Focus()
        End If
    End Sub

    Private Sub txtDebe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDebe.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' The beneficiary RFC rule is applied before any line is registered, so a transfer
            ' type that needs an RFC blocks entry here.
            If Not Validar_Rfc() Then
                Exit Sub
            End If
            Registrar_MovimientoDebe()
        End If
    End Sub

    Private Sub Registrar_MovimientoDebe()
        ' Val reads only the leading number, so non-numeric text such as "abc" counts as zero. A
        ' zero debit becomes "0.00" and focus moves to the credit box, because the line is then
        ' taken as a credit.
        If Val(txtDebe.Text) = 0 Then
            txtDebe.Text = "0"
            txtDebe.Text = Format(CDec(txtDebe.Text), "#,##0.00")
            txtHaber.Focus()
        Else
            Try
                ' CDec plus the format gives, for example, "1234.5" to "1,234.50". Text that CDec
                ' rejects shows an error and clears the box.
                txtDebe.Text = Format(CDec(txtDebe.Text), "#,##0.00")
            Catch exc As Exception
                MessageBox.Show("Importe " & txtDebe.Text & " inválido. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDebe.Text = ""
                txtDebe.Focus()
                Exit Sub
            End Try
            ' A line carries only one side, so the credit is forced to "0.00" once a debit is
            ' accepted.
            txtHaber.Text = "0"
            txtHaber.Text = Format(CDec(txtHaber.Text), "#,##0.00")
            ' When the first character of modVecCnt is "1", the all-zero check is skipped.
            ' Otherwise an input such as "0.001" passes the first Val test but formats to "0.00",
            ' so both sides are zero and focus returns to the debit box.
            If Not Mid(modVecCnt, 1, 1) = "1" Then      'si no es sin validar cuenta
                '16-Ago-2012 permitir registros con importd en cero
                If Val(txtDebe.Text) = 0 And Val(txtHaber.Text) = 0 Then
                    txtDebe.Focus()
                    Exit Sub
                End If
            End If

            Validar_Cuenta()
            ' Validar_Cuenta leaves this flag True only when the account exists and is below major
            ' level. Only then is the line added to the grid and the form reset for the next line.
            If bolExisteNivInf Then
                Registra_EnGrid()
                Activar_cuenta(True)
                Inicializar_cuenta()
                Inicializa_Movimiento()
                Activar_concepto(False)
                Activar_cancelar(True)
                btnBorrar.Visible = False
                btnModificar.Visible = False
                Inicializar_CamposSat()
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtDebe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDebe.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            ' Only digits, control keys, "." and "-" are allowed, so negative and decimal amounts
            ' can be typed but thousands separators cannot.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDebe_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebe.GotFocus
        ' Keeps the user on the side that already holds an amount. A line with a non-zero credit
        ' cannot take a debit.
        If Val(txtHaber.Text) <> 0 Then
            txtHaber.Focus()
        End If
    End Sub

    Private Sub txtHaber_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHaber.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDebe.Focus()
        End If
    End Sub

    Private Sub txtHaber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHaber.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Not Validar_Rfc() Then
                Exit Sub
            End If
            Registrar_MovimientoHaber()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Registrar_MovimientoDebe for the credit side. An empty box keeps focus here, and the
    ''' debit is forced to "0.00" before the credit is parsed.
    ''' </summary>
    Private Sub Registrar_MovimientoHaber()
        If Len(txtHaber.Text) = 0 Then
            txtHaber.Focus()
        Else
            txtDebe.Text = "0"
            txtDebe.Text = Format(CDec(txtDebe.Text), "#,##0.00")
            Try
                txtHaber.Text = Format(CDec(txtHaber.Text), "#,##0.00")
            Catch exc As Exception
                MessageBox.Show("Importe " & txtHaber.Text & " inválido. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHaber.Text = ""
                txtHaber.Focus()
                Exit Sub
            End Try
            If Not Mid(modVecCnt, 1, 1) = "1" Then      'si no es sin validar cuenta
                '16-Ago-2012 permitir registros con importd en cero
                If Val(txtDebe.Text) = 0 And Val(txtHaber.Text) = 0 Then
                    MessageBox.Show("Debe indicar un importe.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDebe.Focus()
                    Exit Sub
                End If
            End If
            Validar_Cuenta()
            If bolExisteNivInf Then
                Registra_EnGrid()
                Activar_cuenta(True)
                Inicializar_cuenta()
                Inicializa_Movimiento()
                Activar_concepto(False)
                Activar_cancelar(True)
                btnBorrar.Visible = False
                btnModificar.Visible = False
                Inicializar_CamposSat()
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtHaber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHaber.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtHaber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHaber.GotFocus
        If Val(txtDebe.Text) <> 0 Then
            txtDebe.Focus()
        End If
    End Sub

    Private Sub txtRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRef.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' The reference is required only for strTraSat codes "0" and "4". Code "4" also
            ' enables the beneficiary RFC and continues to txtTc instead of the concept.
            Select Case strTraSat
                Case "0"    'cheque
                    If Len(txtRef.Text) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRef, "Debe indicar el número de cheque")
                        txtRef.Focus()
                    Else
                        ' Setting an empty error text clears the error marker left by an earlier
                        ' failed attempt.
                        ErrorProv.SetError(txtRef, "")
                        txtConc.Focus()
                    End If
                Case "4"    'comp extranjero
                    If Len(txtRef.Text) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRef, "Debe indicar el número de documento extranjero")
                        txtRef.Focus()
                    Else
                        ErrorProv.SetError(txtRef, "")
                        txtRfcBenef.Enabled = True
                        txtTc.Focus()
                    End If
                Case Else
                    txtConc.Focus()
            End Select
        End If
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' A CurrentRowIndex of -1 means no row is selected. Otherwise the grid's current index is
        ' used as the position in davCdx, so the grid and the view must list rows in the same
        ' order.
        If grdCdx.CurrentRowIndex = -1 Then
            Exit Sub
        Else
            davCdx.Delete(grdCdx.CurrentRowIndex)
            ' The totals are recalculated right after the delete so they match the remaining rows.
            Calcula_total()
            btnBorrar.Visible = False
            btnModificar.Visible = False
            Activar_cuenta(True)
            Inicializar_cuenta()
            Inicializa_Movimiento()
            Activar_concepto(False)
            Activar_cancelar(True)
            txtCc1.Focus()
        End If
    End Sub

    Private Sub ConsultarFolioFiscalUUIDCFDIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarFolioFiscalUUIDCFDIToolStripMenuItem.Click
        ' bolFolFis is cleared before the dialog and set again only when mUuid holds a value after
        ' the dialog closes.
        bolFolFis = False
        Dim fcfdi As New frmCnt_ConsultarFolFis
        fcfdi.ShowDialog()
        fcfdi.Dispose()
        If mUuid <> "" Then
            txtUuid.Text = mUuid
            ' The chosen UUID is copied both to the box and to strUuidAnt.
            strUuidAnt = mUuid
            bolFolFis = True
        End If
        txtUuid.Focus()
    End Sub

    Private Sub btnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificar.Click
        If Not Validar_Rfc() Then
            Exit Sub
        End If

        ' Chooses the registration path from the amounts: a non-zero debit takes the debit path,
        ' otherwise a non-zero credit takes the credit path, and two zeros give an error.
        If Val(txtDebe.Text) = 0 Then
            txtDebe.Text = "0"
            txtDebe.Text = Format(CDec(txtDebe.Text), "#,##0.00")
            If Val(txtHaber.Text) = 0 Then
                txtHaber.Text = "0"
                txtHaber.Text = Format(CDec(txtDebe.Text), "#,##0.00")
                MessageBox.Show("Debe indicar un importe.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDebe.Focus()
            Else
                Registrar_MovimientoHaber()
            End If
        Else
            Registrar_MovimientoDebe()
        End If
    End Sub

    Private Sub Validar_Cuenta()
        ' Joins the four segments with spaces and trims the result, so empty trailing segments
        ' drop out. "1105", "0001", "", "" gives "1105 0001", length 9. "1105" alone gives length
        ' 4 and is rejected as a major account.
        strCtaContab = txtCc1.Text.Trim & " " & txtCc2.Text.Trim & " " & txtCc3.Text.Trim & " " & txtCc4.Text.Trim
        strCtaContab = strCtaContab.Trim
        ' Leer_CtaContab is called for its effect on bolExisteCnt and strDesc, which the lines
        ' below read.
        Leer_CtaContab()

        ' The flag starts True and is cleared only by the two rejection branches. This meaning
        ' differs from its use in txtCc4_KeyDown, where it is read after Verifica_Cc.
        bolExisteNivInf = True
        If bolExisteCnt Then
            Select Case Len(strCtaContab)
                ' Lengths 0, 1 and 4 are rejected. Any other length of an existing account is
                ' accepted here.
                Case 0, 1, 4
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & _
                            Chr(13) & "La cuenta " & strCtaContab & " " & strDesc & Chr(13) & _
                            "es una cuenta de mayor. ", _
                            "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    bolExisteNivInf = False
                    txtCc2.Focus()
            End Select
        Else
            MessageBox.Show("No existe la cuenta contable " & Chr(13) & _
                "La cuenta " & strCtaContab & " " & strDesc & Chr(13), _
                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)

            bolExisteNivInf = False
            txtCc2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when every grid line, the description and the fields for the current
    ''' strTraSat code pass. The first failure shows its message or error marker and returns False.
    ''' </summary>
    Private Function Validar_Info() As Boolean
        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        ' The connection is opened once for the whole loop because Leer_CtaContab2 uses cnnBDCnt
        ' without opening it. Each early return closes and disposes it.
        cnnBDCnt.Open()
        For intI = 0 To davCdx.Count - 1
            Try
                ' The row read is row intI. The loop also moves the grid's current row forward on
                ' each pass and sets it back to 0 afterwards.
                strCtaContab = davCdx.Item(intI).Item("aCta")
                ' An account key of four characters or fewer is a major account, and lines are
                ' allowed only at subaccount level.
                If Len(strCtaContab) <= 4 Then
                    MessageBox.Show("Sólo se permiten movimientos a nivel subcuenta " & strCtaContab.Trim, "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cnnBDCnt.Close()
                    cnnBDCnt.Dispose()
                    Return False
                Else
                    Leer_CtaContab2()
                    If Not bolExisteCnt Then
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab.Trim, "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        cnnBDCnt.Close()
                        cnnBDCnt.Dispose()
                        Return False
                    End If
                End If
            Catch exc As Exception
                MessageBox.Show("No existe la cuenta contable " & strCtaContab.Trim, "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
                Return False
            End Try
            grdCdx.CurrentRowIndex = intI + 1
        Next
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()

        Try
            strDescPol = txtConcPol.Text.Trim
        Catch exc As Exception
            strDescPol = ""
        End Try
        ' The description is checked only after all lines pass, so line errors are reported first.
        If strDescPol = "" Then
            Beep()
            MessageBox.Show("Debe asignar una descripción de la póliza.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If davCdx.Count > 0 Then grdCdx.CurrentRowIndex = 0

        ' Each strTraSat code has its own required fields. Codes "3", "4" and "5" add no checks
        ' and fall through to True.
        Select Case strTraSat
            Case "0" 'transferencia directa
                If txtBanOriSat.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtBanOriSat, "Debe asignar clave de banco origen Sat")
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
                If txtRfcBenef.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtRfcBenef, "Debe asignar Rfc del beneficiario ")
                    Return False
                Else
                    ErrorProv.SetError(txtRfcBenef, "")
                    ' Only the minimum length of 12 is enforced here, so an 11-character RFC fails
                    ' and a 12-character one passes.
                    If Len(txtRfcBenef.Text) < 12 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBenef, "Rfc inválido, debe ser de 12 o 13 caracteres ")
                        Return False
                    Else
                        ErrorProv.SetError(txtRfcBenef, "")
                    End If
                End If
                If txtNomBenef.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtNomBenef, "Debe asignar Nombre del beneficiario ")
                    Return False
                Else
                    ErrorProv.SetError(txtNomBenef, "")
                End If

            Case "2" 'pago cheques nominativos
                If txtRfcBenef.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtRfcBenef, "Debe asignar Rfc del beneficiario ")
                    Return False
                Else
                    ErrorProv.SetError(txtRfcBenef, "")
                    If Len(txtRfcBenef.Text) < 12 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBenef, "Rfc inválido, debe ser de 12 o 13 caracteres ")
                        Return False
                    Else
                        ErrorProv.SetError(txtRfcBenef, "")
                    End If
                End If
                If txtNomBenef.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtNomBenef, "Debe asignar Nombre del beneficiario ")
                    Return False
                Else
                    ErrorProv.SetError(txtNomBenef, "")
                End If

                strCveCat = txtMetPag.Text
                strCat = "SELECT * FROM CntMetPag" & _
                         " WHERE CntMetPag_Cve = " & PreparaStr(strCveCat)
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
    ''' Applies only the beneficiary RFC presence and length check, for codes "0", "1" and "2".
    ''' Every other code passes.
    ''' </summary>
    Private Function Validar_Rfc() As Boolean
        Select Case strTraSat
            Case "0", "1", "2" 'transferencia directa, devolucion, pago cheques nominativos
                If txtRfcBenef.Text = "" Then
                    Beep()
                    ErrorProv.SetError(txtRfcBenef, "Debe asignar el Rfc del beneficiario")
                    Return False
                Else
                    ErrorProv.SetError(txtRfcBenef, "")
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
    ''' Sets bolExisteCnt when CntCat has a row whose key equals strCtaContab. The caller must
    ''' already have cnnBDCnt open, and the connection stays open after return.
    ''' </summary>
    Private Sub Leer_CtaContab2()
        Try
            bolExisteCnt = False
            strCuenta = "SELECT * FROM CntCat" & _
            " WHERE CntCat_Clave = @Clave"
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@Clave", If(strCtaContab, ""))
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read() Then
                    bolExisteCnt = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            ' The reader is closed on every path so the next loop pass in Validar_Info can run a
            ' new reader on the same connection.
            If darCuenta IsNot Nothing Then darCuenta.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Both amount boxes must hold text that CDec accepts, because nothing here catches a
    ''' conversion error. The line is then written to the grid, and the form returns to entry of a
    ''' new line with the SAT fields cleared.
    ''' </summary>
    Private Sub Proceso_BorraModifica()
        txtDebe.Text = Format(CDec(txtDebe.Text), "#,##0.00")
        txtHaber.Text = Format(CDec(txtHaber.Text), "#,##0.00")
        Registra_EnGrid()
        btnBorrar.Visible = False
        btnModificar.Visible = False
        Activar_cuenta(True)
        Inicializar_cuenta()
        Inicializa_Movimiento()
        Activar_concepto(False)
        Activar_cancelar(True)
        Inicializar_CamposSat()
        txtCc1.Focus()
    End Sub
End Class
End Namespace
