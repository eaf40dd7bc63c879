' Implements the account-capture part of the voucher entry form: toolbar shortcuts to report and
' lookup dialogs, the voucher type check, and four-segment account entry that leads into the
' concept, debit and credit fields. Each account segment box looks up its level name as soon as it
' is full, and focus moves from one box to the next until a last-level account is reached. Shared
' form fields carry state between handlers. mTip and strTraSat are set when the type is accepted,
' strCtaContab holds the account built so far, and Verifica_Cc sets bolExisteNivInf and
' bolExisteCnt for the handlers that follow. A debit then goes through Proceso_Debe, which either
' adds the line to the grid through Registrar_Grid or first reopens the beneficiary and reference
' fields.
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ZIPForge

Namespace TeldeLio
Partial Public Class frmCnt_Poliza

   ''' <summary>
   ''' Each report menu handler follows the same pattern: it opens the dialog modally, disposes it
   ''' once it closes, and sends focus back to the first account segment so capture can go on.
   ''' </summary>
   Private Sub cmnuBalComp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuBalComp.Click
      Cursor.Current = Cursors.WaitCursor ' Pone el cursor en modo de reloj de arena.
      Dim BalCom As New frmCnt_BalCom()
      BalCom.ShowDialog()
      BalCom.Dispose()
      txtCc1.Focus()
      Cursor.Current = Cursors.Default 'Pone el cursor en modo normal.
   End Sub

   Private Sub cmnuUnaPol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuUnaPol.Click
      Cursor.Current = Cursors.WaitCursor ' Pone el cursor en modo de reloj de arena.
      Dim ConPol As New frmCnt_ConsultaPol()
      ConPol.ShowDialog()
      ConPol.Dispose()
      txtCc1.Focus()
      Cursor.Current = Cursors.Default 'Pone el cursor en modo normal.

   End Sub

   Private Sub cmnuRelAux_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRelAux.Click
      Cursor.Current = Cursors.WaitCursor ' Pone el cursor en modo de reloj de arena.
      Dim RelAux As New frmCnt_RelAuxUno()
      RelAux.ShowDialog()
      RelAux.Dispose()
      txtCc1.Focus()
      Cursor.Current = Cursors.Default 'Pone el cursor en modo normal.
   End Sub

   Private Sub cmnuMovCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMovCta.Click
      Cursor.Current = Cursors.WaitCursor ' Pone el cursor en modo de reloj de arena.
      Dim RepMovCta As New frmCnt_RepMovPorCta()
      RepMovCta.ShowDialog()
      RepMovCta.Dispose()
      txtCc1.Focus()
      Cursor.Current = Cursors.Default 'Pone el cursor en modo normal.
   End Sub

   Private Sub mnuAuxTodCat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAuxTodCat.Click
      Cursor.Current = Cursors.WaitCursor ' Pone el cursor en modo de reloj de arena.
      Dim RelAuxTod As New frmCnt_RelAuxTodo2()
      RelAuxTod.ShowDialog()
      RelAuxTod.Dispose()

      txtCc1.Focus()
      Cursor.Current = Cursors.Default 'Pone el cursor en modo normal.
   End Sub

   ''' <summary>
   ''' The lookup dialog leaves its choice in modClaveConc, and an empty value means nothing was
   ''' picked. A picked key is loaded through Leer_Conc and placed in the movement concept box, and
   ''' the user then moves straight on to the debit amount.
   ''' </summary>
   Private Sub ConConcMov_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConConcMov.Click

      Dim ConConc As New frmCnt_ConsultaConc
      ConConc.ShowDialog()
      ConConc.Dispose()
      ' When nothing was chosen, the concept box keeps focus and no lookup is done.
      If modClaveConc = "" Then
         txtConc.Focus()
      Else
         strConc = modClaveConc
         Leer_Conc()
         txtConc.Text = strConc
         txtConc.SelectAll()
         txtDebe.Focus()

      End If

   End Sub

   ''' <summary>
   ''' bolFolFis is cleared first so that it becomes True only when the dialog returns a folio in
   ''' mUuid. mTip was stored when the voucher type was accepted, and it decides which lookup dialog
   ''' opens: "PN" opens the payroll variant and any other type opens the general one.
   ''' </summary>
   Private Sub ConsultarFolioFiscalUUIDCFDIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarFolioFiscalUUIDCFDIToolStripMenuItem.Click
      bolFolFis = False

      Select Case mTip
         Case "PN"
            Dim ConFolFisNom As New frmCnt_ConsultarFolFisNom()
            ConFolFisNom.ShowDialog()
            ConFolFisNom.Dispose()
         Case Else
            Dim ConFolFis As New frmCnt_ConsultarFolFis()
            ConFolFis.ShowDialog()
            ConFolFis.Dispose()
      End Select

      If mUuid <> "" Then
         txtUuid.Text = mUuid
         bolFolFis = True
      End If
      txtUuid.Focus()
    End Sub

   ''' <summary>
   ''' Works the same way as ConConcMov_Click, except that the chosen key goes to the voucher-level
   ''' concept box and focus moves on to the movement concept.
   ''' </summary>
   Private Sub ConConcPol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConConcPol.Click

      Dim ConConc As New frmCnt_ConsultaConc
      ConConc.ShowDialog()
      ConConc.Dispose()
      If modClaveConc = "" Then
         txtConcPol.Focus()
      Else
         strConc = modClaveConc
         Leer_Conc()
         txtConcPol.Text = strConc
         txtConcPol.SelectAll()
         txtConc.Focus()

      End If


    End Sub

   ''' <summary>
   ''' Validation runs only once the type box holds MaxLength characters. Shorter text is left as it
   ''' is until more is typed.
   ''' </summary>
   Private Sub txtTip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
      If Len(txtTip.Text) = txtTip.MaxLength Then 'La longitud del tipo de póliza es igual a la longitud máxima permitida.
         ' Assigning the upper-case text raises TextChanged again, and that second call does the
         ' checks. The Exit Sub stops this call from running them a second time on the old text.
         If Not txtTip.Text.Equals(txtTip.Text.ToUpper) Then
            txtTip.Text = txtTip.Text.ToUpper 'Poner en mayúsculas.
            Exit Sub
         End If
         ' "PA" is refused in any operating month other than "01".
         If modMesOpe <> "01" Then 'no está en el mes correcto
            If txtTip.Text = "PA" Then 'La póliza de apertura sólo se permite en Enero.
               MessageBox.Show("Tipo de póliza no autorizado para este período." & vbCr & _
                               "La póliza de apertura o de Saldos iniciales, " & vbCr & _
                               "sólo se permite en el mes de Enero.", "Error", _
                              MessageBoxButtons.OK, MessageBoxIcon.Error)
               txtTip.Focus()
               Exit Sub
            End If
         End If
         ' "CH" is accepted only when position 21 of modVecCnt is "1". During an import
         ' (bolImpPol) this check is skipped.
         If Not bolImpPol Then 'La póliza de cheques no pasa por la impresión de póliza.
            If txtTip.Text = "CH" Then 'Es el tipo de póliza Cheques.
               If Mid(modVecCnt, 21, 1) <> "1" Then 'No se maneja el esquema de Cheques Póliza.
                  MessageBox.Show("Este tipo, sólo se permite," & vbCr & _
                                     "en el Sistema de Cheques Póliza.", _
                                     "Tipo de póliza no autorizado", _
                                     MessageBoxButtons.OK, MessageBoxIcon.Error)
                  txtTip.Focus()
                  Exit Sub
               End If

            End If
         End If

         Leer_TipPol() 'Verificar que exista el tipo de póliza.
         ' Once the type is accepted, the type box and the period frame are locked, and account
         ' entry opens together with the SAT fields.
         If bolExisteTipPol Then 'Existe el tipo de póliza.
            mTip = txtTip.Text 'Guarda el tipo de póliza para el UUID
            Activar_tipo(False)
            Activar_cuenta(True)
            Activar_cancelar(True)
            fraPeriodo.Enabled = False
            fraCamposSat.Enabled = True
            ' The label is reset before the Select so that the "Tax ID" caption set for strTraSat
            ' "4" does not carry over to a later type. Any strTraSat value outside "0" to "5"
            ' leaves the SAT fields as the previous type left them.
            lblRfcBenef.Text = "Rfc del beneficiario"
            ' strTraSat decides which SAT fields can be edited and what defaults they get. Every
            ' case fixes the exchange rate at 1.00000 and locks currency and UUID. "4" is the only
            ' case that uses "USD", and "3" is the only case that sets bolUuid to True. The
            ' payment method is "02" for "0", "03" for "1", editable with default "01" for "2",
            ' and empty for the rest.
            Select Case strTraSat
               Case "0"
                  txtOri.Enabled = True
                  txtDes.Enabled = False
                  txtBanOriSat.Enabled = True
                  txtBanDesSat.Enabled = False
                  txtCtaOri.Enabled = True
                  txtCtaDes.Enabled = False
                  txtRfcBenef.Enabled = True
                  txtNomBenef.Enabled = True
                  txtMon.Enabled = False
                  txtMon.Text = "MXN"
                  txtTc.Enabled = False
                  txtTc.Text = Format(1, "###0.00000")
                  txtMetPag.Enabled = False
                  txtMetPag.Text = "02"
                  txtUuid.Enabled = False
                  bolUuid = False
               Case "1"
                  txtOri.Enabled = True
                  txtDes.Enabled = True
                  txtBanOriSat.Enabled = True
                  txtBanDesSat.Enabled = True
                  txtCtaOri.Enabled = True
                  txtCtaDes.Enabled = True
                  txtRfcBenef.Enabled = True
                  txtNomBenef.Enabled = True
                  txtMon.Enabled = False
                  txtMon.Text = "MXN"
                  txtTc.Enabled = False
                  txtTc.Text = Format(1, "###0.00000")
                  txtMetPag.Enabled = False
                  txtMetPag.Text = "03"
                  txtUuid.Enabled = False
                  bolUuid = False
               Case "2"
                  txtOri.Enabled = False
                  txtDes.Enabled = False
                  txtBanOriSat.Enabled = False
                  txtBanDesSat.Enabled = False
                  txtCtaOri.Enabled = False
                  txtCtaDes.Enabled = False
                  txtRfcBenef.Enabled = True
                  txtNomBenef.Enabled = True
                  txtMon.Enabled = False
                  txtMon.Text = "MXN"
                  txtTc.Enabled = False
                  txtTc.Text = Format(1, "###0.00000")
                  txtMetPag.Enabled = True
                  txtMetPag.Text = "01"
                  txtUuid.Enabled = False
                  bolUuid = False
               Case "3"
                  txtOri.Enabled = False
                  txtDes.Enabled = False
                  txtBanOriSat.Enabled = False
                  txtBanDesSat.Enabled = False
                  txtCtaOri.Enabled = False
                  txtCtaDes.Enabled = False
                  txtRfcBenef.Enabled = False
                  txtNomBenef.Enabled = False
                  txtMon.Enabled = False
                  txtMon.Text = "MXN"
                  txtTc.Enabled = False
                  txtTc.Text = Format(1, "###0.00000")
                  txtMetPag.Enabled = False
                  txtMetPag.Text = ""
                  txtUuid.Enabled = False
                  bolUuid = True
               Case "4"
                  txtOri.Enabled = False
                  txtDes.Enabled = False
                  txtBanOriSat.Enabled = False
                  txtBanDesSat.Enabled = False
                  txtCtaOri.Enabled = False
                  txtCtaDes.Enabled = False
                  txtRfcBenef.Enabled = False
                  lblRfcBenef.Text = "Tax ID"
                  txtNomBenef.Enabled = False
                  txtMon.Enabled = False
                  txtMon.Text = "USD"
                  txtTc.Enabled = False
                  txtTc.Text = Format(1, "###0.00000")
                  txtMetPag.Enabled = False
                  txtMetPag.Text = ""
                  txtUuid.Enabled = False
                  bolUuid = False
               Case "5"
                  txtOri.Enabled = False
                  txtDes.Enabled = False
                  txtBanOriSat.Enabled = False
                  txtBanDesSat.Enabled = False
                  txtCtaOri.Enabled = False
                  txtCtaDes.Enabled = False
                  txtRfcBenef.Enabled = False
                  txtNomBenef.Enabled = False
                  txtMon.Enabled = False
                  txtMon.Text = "MXN"
                  txtTc.Enabled = False
                  txtTc.Text = Format(1, "###0.00000")
                  txtMetPag.Enabled = False
                  txtMetPag.Text = ""
                  txtUuid.Enabled = False
                  bolUuid = False
            End Select

            txtCc1.Focus()
         Else 'No existe el tipo de póliza.
            ' An unknown type clears the box, which raises TextChanged again with empty text, so
            ' no check runs and the user can retype.
            MessageBox.Show("No existe el tipo de póliza " & txtTip.Text, _
                                  "Tipo no autorizado ", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTip.Enabled = True
            txtTip.Text = ""
            txtTip.Focus()
         End If
      End If

   End Sub

   Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
      If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down) Then
         ' Enter or Down does nothing else on a partial type. Focus stays in the box, and
         ' validation waits for TextChanged to see a full entry.
         If Len(txtTip.Text) <> txtTip.MaxLength Then 'La longitud del tipo de póliza no es igual a la longitud máxima permitida.
            txtTip.Focus()
         End If
      End If
   End Sub

   ''' <summary>
   ''' The first segment is looked up as a ledger account. strNomCta holds the stored procedure
   ''' command, and Leer_NomCta is called afterward. The code reads the result from strCtaM123,
   ''' where Nothing means the account was not found.
   ''' </summary>
   Private Sub txtCc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
      If Len(txtCc1.Text) = txtCc1.MaxLength Then 'La longitud de la cuenta contable es igual a la longitud máxima permitida.
         strCtaContab = txtCc1.Text
         strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
         Leer_NomCta()
         If strCtaM123 <> Nothing Then
            lblMayor.Text = strCtaM123.Trim
            txtCc2.Focus()
         Else
            MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, _
                                  "Cuenta contable no autorizada", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Unlike the lower segments, a rejected first segment keeps its text and is only
            ' selected so it can be overtyped.
            txtCc1.SelectAll()
            txtCc1.Focus()

         End If

      End If

   End Sub

   Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
      If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down) Then
         ' This handler compares against a fixed length of 4 rather than MaxLength. A full entry
         ' moves on to the second segment, and anything shorter keeps focus.
         If Len(txtCc1.Text) = 4 Then 'La longitud de la cuenta contable es igual a la longitud máxima permitida.
            txtCc2.Focus()
         Else 'La longitud de la cuenta contable no es igual a la longitud máxima permitida.
            txtCc1.Focus()
         End If
      End If

   End Sub

   Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
      ' Enter (13), Tab (9) and Escape (27) are swallowed here because KeyDown and KeyUp already
      ' handle navigation. Of the other keys, only digits and control characters such as Backspace
      ' are let through.
      If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
         e.Handled = True
         Exit Sub

      End If
      If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
      Else
         e.Handled = True
      End If

   End Sub

   Private Sub txtCc2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
      If Len(txtCc2.Text) = txtCc2.MaxLength Then 'La longitud de la cuenta contable es igual a la longitud máxima permitida.
         ' The account is built from the segments joined by single spaces, for example "1101
         ' 0001", and the same key is used for the lookup and for the error message.
         strCtaContab = txtCc1.Text & " " & txtCc2.Text
         strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
         Leer_NomCta()
         If strCtaM123 <> Nothing Then
            lblSub1.Text = strCtaM123.Trim
            txtCc3.Focus()
         Else
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                                  "Cuenta contable no autorizada", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Clearing the box raises TextChanged with a length of 0, so no further lookup runs
            ' before the user retypes.
            txtCc2.Text = ""
            txtCc2.SelectAll()
            txtCc2.Focus()
         End If
      End If
   End Sub

   ''' <summary>
   ''' Up or Escape moves back one segment. The text there is kept.
   ''' </summary>
   Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
      If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape) Then
         txtCc1.Focus()
      End If

   End Sub

   Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
      If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down) Then
         Dim intCc As Integer = Len(txtCc2.Text) 'Longitud del campo Cc2.

         ' The number of digits typed decides what Enter or Down does.
         Select Case intCc
            Case 0 'No se tecleó el campo Cc2
               ' An empty second segment means the user wants to post to the ledger account
               ' itself. Leer_CtaContab is called only to get its description for the label and
               ' the message, and the account is always rejected here.
               strCtaContab = txtCc1.Text
               Leer_CtaContab()
               lblDesc.Text = strDesc
               MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & vbCr & "La cuenta " & txtCc1.Text & " " & _
                                    strDesc & vbCr & "es una cuenta de mayor. ", _
                                    "Cuenta contable no autorizada", _
                                   MessageBoxButtons.OK, MessageBoxIcon.Error)
               txtCc2.Focus()
            Case 1, 2, 3 'El campo Cc2, se alineará a la derecha, completando con ceros

               ' A short entry is padded on the left with zeros up to four digits, for example
               ' "12" becomes StrDup(2, "0") & "12" = "0012". When MaxLength is 4, the padded text
               ' reaches it, so TextChanged runs the name lookup and moves focus forward.
               txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text

            ' Because Case 1, 2, 3 is checked first, this case only takes effect when MaxLength is
            ' 4 or more.
            Case txtCc2.MaxLength 'Se tecleó el Cc2 completo
               txtCc3.Focus()

         End Select
      End If

   End Sub

   Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress

      If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
         e.Handled = True
         Exit Sub

      End If
      If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
      Else
         e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Focus cannot stay in the second segment while the first is empty. It goes back to the first
   ''' box.
   ''' </summary>
   Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
      If Len(txtCc1.Text) = 0 Then
         txtCc1.Focus()
      End If
   End Sub

   Private Sub txtCc3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
      If Len(txtCc3.Text) = txtCc3.MaxLength Then 'La longitud de la cuenta contable es igual a la longitud máxima permitida.
         strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
         ' The third lookup uses three segments, for example "1101 0001 0002", with its own stored
         ' procedure. A found name goes to lblSub2 and focus moves to the last segment.
         strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
         Leer_NomCta()
         If strCtaM123 <> Nothing Then
            lblSub2.Text = strCtaM123.Trim
            txtCc4.Focus()
         Else
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                                  "Cuenta contable no autorizada", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCc3.Text = ""
            txtCc3.SelectAll()
            txtCc3.Focus()
         End If
      End If

   End Sub

   Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
      If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape) Then
         txtCc2.Focus()
      End If

   End Sub

   Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
      If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down) Then
         Dim intCc As Integer = Len(txtCc3.Text) 'Longitud del campo Cc3.

         Select Case intCc
            ' Pressing Enter on an empty third segment tries to accept the two-segment account.
            ' Verifica_Cc sets bolExisteNivInf and bolExisteCnt, and this code reads them straight
            ' after the call.
            Case 0 'No se tecleó el campo Cc3, verificar que la cuenta hasta este nivel sea válida y que 
               'tenga movimientos. La cuenta puede tener subcuentas, sólo se permite hacer movimientos
               'a último nivel.
               Verifica_Cc()
               If bolExisteNivInf = False Then 'La cuenta hasta este nivel no tiene infra niveles.
                  If bolExisteCnt Then 'La cuenta existe.
                     Activar_cancelar(False)
                     ' With strTraSat "0" the next field is the reference. For any other value the
                     ' reference is skipped and focus goes to the concept.
                     If strTraSat = "0" Then
                        txtRef.Focus()
                     Else
                        txtConc.Focus()
                     End If
                  Else 'La cuenta no existe.
                     MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                                     "Cuenta contable no autorizada", _
                                     MessageBoxButtons.OK, MessageBoxIcon.Error)
                     Activar_cuenta(True)
                     txtCc2.Text = ""
                     txtCc2.Focus()
                  End If
               Else 'La cuenta tiene subcuentas; sólo se permiten movimientos a último nivel
                  ' An account that has sub-levels cannot take movements, so the concept and
                  ' amount fields are disabled until a deeper segment is entered.
                  MessageBox.Show("Sólo se permiten movimientos a último nivel." & vbCr & "La cuenta " & vbCr & strCtaContab & " " & lblDesc.Text & vbCr & "tiene subcuentas. ", _
                                       "Cuenta contable no autorizada", _
                                      MessageBoxButtons.OK, MessageBoxIcon.Error)
                  Activar_cuenta(True)
                  DesHabilitar_Campos()
                  txtCc3.Focus()
               End If

            Case 1, 2, 3 'El campo Cc3, se alineará a la derecha, completando con ceros

               ' The same zero padding as the second segment: a single "7" becomes "0007".
               txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text

            Case txtCc3.MaxLength 'Se tecleó el Cc3 completo
               txtCc4.Focus()

          End Select
      End If

   End Sub

   Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
      If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
         e.Handled = True
         Exit Sub

      End If
      If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
      Else
         e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Keeps the segments in order. If the second segment is empty, focus goes to the first empty
   ''' box, or the second is cleared when the first is not exactly four digits. If the first segment
   ''' is incomplete, the second segment is cleared and re-entered even when it has text.
   ''' </summary>
   Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
      If Len(txtCc2.Text) = 0 Then
         If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
         ElseIf Len(txtCc1.Text) = 4 Then
            txtCc2.Focus()
         Else
            txtCc2.Text = ""
            txtCc2.Focus()

         End If
      Else
         If Len(txtCc1.Text) = 4 Then
            txtCc3.Focus()
         Else
            txtCc2.Text = ""
            txtCc2.Focus()
         End If
      End If
   End Sub

   Private Sub txtCc4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
      If Len(txtCc4.Text) = txtCc4.MaxLength Then 'La longitud de la cuenta contable es igual a la longitud máxima permitida.

         ' With all four segments filled this is the deepest level. Its name goes to lblDesc,
         ' Verifica_Cc runs, and capture goes on without any sub-level check.
         strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
         strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
         Leer_NomCta()
         If strCtaM123 <> Nothing Then
            lblDesc.Text = strCtaM123.Trim
            Verifica_Cc()
            Activar_cancelar(False)
            If strTraSat = "0" Then
               txtRef.Focus()
            Else
               txtConc.Focus()
            End If
         Else
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                                  "Cuenta contable no autorizada", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCc4.Text = ""
            txtCc4.SelectAll()
            txtCc4.Focus()
         End If
      End If

   End Sub

   Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
      If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape) Then
         txtCc3.Focus()
      End If


   End Sub

   Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
      If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down) Then
         Dim intCc As Integer = Len(txtCc4.Text) 'Longitud del campo Cc4.
         Select Case intCc
            ' The same rule as the third segment, applied to a three-segment account.
            Case 0 'No se tecleó el campo Cc4, verificar que la cuenta hasta este nivel sea válida y que 
               'tenga movimientos. La cuenta puede tener subcuentas, sólo se permite hacer movimientos
               'a último nivel.
               Verifica_Cc()
               If bolExisteNivInf = False Then 'La cuenta hasta este nivel no tiene infra niveles.
                  If bolExisteCnt Then 'La cuenta existe.
                     Activar_cancelar(False)
                     If strTraSat = "0" Then
                        txtRef.Focus()
                     Else
                        txtConc.Focus()
                     End If
                  Else 'La cuenta no existe.
                     MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                                     "Cuenta contable no autorizada", _
                                     MessageBoxButtons.OK, MessageBoxIcon.Error)
                     Activar_cuenta(True)
                     txtCc4.Text = ""
                     txtCc4.Focus()
                  End If
               Else 'La cuenta tiene subcuentas; sólo se permiten movimientos a último nivel
                  MessageBox.Show("Sólo se permiten movimientos a último nivel." & vbCr & "La cuenta " & vbCr & strCtaContab & " " & lblDesc.Text & vbCr & "tiene subcuentas. ", _
                                       "Cuenta contable no autorizada", _
                                      MessageBoxButtons.OK, MessageBoxIcon.Error)
                  Activar_cuenta(True)
                  DesHabilitar_Campos()
                  txtCc4.Focus()
               End If

            Case 1, 2, 3 'El campo Cc4, se alineará a la derecha, completando con ceros

               ' Zero padding again, for example "45" becomes "0045". When that reaches MaxLength,
               ' TextChanged does the full-account lookup.
               txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text

            ' A full fourth segment runs Verifica_Cc again before moving on, using the same
            ' strTraSat choice between the reference and the concept.
            Case txtCc4.MaxLength 'Se tecleó el Cc4 completo
               Verifica_Cc()
               If strTraSat = "0" Then
                  txtRef.Focus()
               Else
                  txtConc.Focus()
               End If
         End Select
      End If
   End Sub

   ''' <summary>
   ''' Locks the concept and amount fields after an account with sub-levels is rejected, so no
   ''' amount can be typed against it.
   ''' </summary>
   Private Sub DesHabilitar_Campos()
      txtConcPol.Enabled = False
      txtConc.Enabled = False
      txtDebe.Enabled = False
      txtHaber.Enabled = False
   End Sub

   ''' <summary>
   ''' The same key filter as the other segments, written as one If/Else. Digits and control keys
   ''' are also passed to the form's OnKeyPress.
   ''' </summary>
   Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
      If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
         e.Handled = True
      Else
         If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            MyBase.OnKeyPress(e)
         Else
            e.Handled = True
         End If
      End If

   End Sub

   ''' <summary>
   ''' If the third segment is empty, focus goes back to the earliest empty segment. When the third
   ''' segment has text, focus stays here.
   ''' </summary>
   Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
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
   ''' Up or Escape in the concept box drops the account and the movement being typed. Account entry
   ''' reopens, the concept is locked, cancel is enabled again, and focus returns to the first
   ''' segment.
   ''' </summary>
   Private Sub txtConc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConc.KeyUp
      If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape) Then
         Activar_cuenta(True)
         Inicializar_cuenta()
         Inicializa_Movimiento()
         Activar_concepto(False)
         Activar_cancelar(True)
         txtCc1.Focus()
      End If

   End Sub

   Private Sub txtConc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConc.KeyDown
      If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down) Then
         txtDebe.Focus()
      End If
   End Sub

   ''' <summary>
   ''' This only swallows Enter, Tab and Escape, so any other character can be typed into the
   ''' concept.
   ''' </summary>
   Private Sub txtConc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConc.KeyPress
      If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
         e.Handled = True
      End If
   End Sub

   Private Sub txtDebe_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDebe.KeyUp
      If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape) Then
         txtConc.Focus()
      End If
   End Sub

   ''' <summary>
   ''' The RFC is checked first, and a failed check leaves the debit box as it is. A zero debit,
   ''' which includes empty or non-numeric text because Val returns 0 for those, is shown as "0.00"
   ''' and focus moves to the credit box. Any other value is treated as a debit line.
   ''' </summary>
   Private Sub txtDebe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDebe.KeyDown
      If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down) Then

         If Validar_Rfc() = False Then
            Exit Sub
         End If
         If Val(txtDebe.Text) = 0 Then
            txtDebe.Text = "0"
            txtDebe.Text = Format(CType(txtDebe.Text, Decimal), "#,##0.00")
            txtHaber.Focus()
         Else
            Proceso_Debe()
            ' For "PN" vouchers the UUID box is opened once the debit has been processed.
            If txtTip.Text = "PN" Then
               txtUuid.Enabled = True

            End If
         End If
      End If

   End Sub

   ''' <summary>
   ''' Normalizes and checks a debit amount, sets the credit to zero, checks the transfer data, and
   ''' then adds the line or first asks for beneficiary data, depending on strTraSat.
   ''' </summary>
   Private Sub Proceso_Debe()

      Try
         ' CType to Decimal throws on text that cannot be read as a number. The catch shows the
         ' text, clears the box and leaves the method before anything else changes.
         txtDebe.Text = Format(CType(txtDebe.Text, Decimal), "#,##0.00")
      Catch ex As System.Exception
         MessageBox.Show("Importe " & txtDebe.Text & " inválido. ", "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
         txtDebe.Text = ""
         txtDebe.Focus()
         Exit Sub
      End Try
      ' A debit line always has a zero credit. Setting "0" and then reformatting gives "0.00".
      txtHaber.Text = "0"
      txtHaber.Text = Format(CType(txtHaber.Text, Decimal), "#,##0.00")

      ' When position 1 of modVecCnt is not "1", a line with both amounts at zero is refused and
      ' focus goes back to the debit. When it is "1", such a line is allowed.
      If Mid(modVecCnt, 1, 1) <> "1" Then 'No maneja multimonedas.
         If Val(txtDebe.Text) = 0 And Val(txtHaber.Text) = 0 Then 'No hay movimiento.
            txtDebe.Focus()
            Exit Sub
         End If
      End If
      ' If Validar_InfoTrans fails, the method stops and no grid row is added.
      If Validar_InfoTrans() = False Then
         Exit Sub
      End If
      ' For strTraSat "3" and "4" with strStaUuid "S", the beneficiary and reference fields are
      ' reopened first and no grid row is added here: as on the credit side, the row is added
      ' when a full folio is typed (txtUuid_TextChanged). An import (bolImpPol) adds it at once
      ' with the file's RFC and folio.
      Select Case strTraSat
         Case "3" 'Pago con Cheque.
            If strStaUuid = "S" And Not bolImpPol Then
               ' For this case the reference is locked and the RFC is reopened. The grid row is
               ' not added yet.
               txtRef.Enabled = False
               txtRfcBenef.Enabled = True
               txtUuid.Enabled = False
               txtRfcBenef.Focus()
            Else
               Registrar_Grid()
               ' After the row is added, the beneficiary fields and the folio are cleared and
               ' locked so they do not carry over to the next line.
               txtRfcBenef.Text = ""
               txtNomBenef.Text = ""
               txtRfcBenef.Enabled = False
               txtUuid.Text = ""
               txtUuid.Enabled = False
            End If
         Case "4" 'Pago con Tarjeta de Débito
            If strStaUuid = "S" And Not bolImpPol Then
               ' Unlike case "3", the reference is reopened here and takes focus before the RFC.
               txtRef.Enabled = True
               txtRfcBenef.Enabled = True
               txtUuid.Enabled = False
               txtRef.Focus()
            Else
               Registrar_Grid()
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
   ''' Registra_EnGrid runs first, while the account and amounts are still in their fields. The
   ''' calls after it return the form to account entry for the next line, hide the delete and modify
   ''' buttons, and move focus to the first segment.
   ''' </summary>
   Private Sub Registrar_Grid()
      Registra_EnGrid() 'Registrar movimiento en el grid.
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
