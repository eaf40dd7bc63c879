' Event handlers for a Windows Forms screen that creates, looks up and deletes accounting accounts
' whose keys are typed in four numeric segments. The segments join, separated by single spaces,
' into strCtaContab, whose length gives the level: 1, 2, 4, 9, 14 or 19 characters. Filling a
' segment looks up the name at that level through a stored procedure. A new lower-level account is
' refused when its parent already has kardex movements. The handlers, the lookup dialogs and the
' helper routines pass results through shared fields such as strCtaContab, modClaveCnt,
' modClaveConc, mCodAgr and the bol flags, so each routine reads what the previous one left there.
Option Strict Off
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ClassManejArchiv
Imports System.Data.OleDb
Imports System.Data

Namespace TeldeLio
Partial Public Class frmCnt_AltaCtaContab
    Inherits System.Windows.Forms.Form

    Private Sub frmCnt_AltaCtaContab_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Exhibimos el logo en el form
        claExhibeLogo.clase_ExhibeLogo()
        ' The logo helper must run first so that clase_imgLogo holds an image to show.
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        'Iniciando variables
        modClaveCnt = ""
        ' These shared results start empty so a stale key from an earlier use of the screen isn't
        ' reused.
        strCuenta = ""
        Msg_Error()       '- Carga mensajes de error
        Tool_tips()       '- Carga Tool_tips
        'Creamos y ponemos nombre a cotroles check_box
        Asignar_CC()
        ' Asignar_CC must already have built ctrlCC, indexed 1 to intMax, before these tooltips
        ' are set. Each tooltip is the index padded to three digits: 7 gives "007" and 12 gives
        ' "012". This padding needs intMax below 1000.
        For intI = 1 To intMax
            ToolTip1.SetToolTip(ctrlCC(intI), StrDup(3 - Len(intI.ToString), "0") & intI.ToString)
        Next
        Exhibe_grid()
        'Inicializa Text y Focus
        Inicializar_camposTxt()
        'Pone los campos de "txt .ReadOnly = true"
        ActivarInactivar_campos(False)
        ' Clearing bLoad here turns on the currency validation in txtMon_TextChanged for later
        ' edits.
        bLoad = False
        txtCc1.Focus()

    End Sub

    Private Sub frmCnt_AltaCtaContab_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' On close the fields are reset so the next opening doesn't show the last account.
        Inicializar_camposTxt()
        txtCc1.Focus()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' The case numbers are button positions in the toolbar's Buttons collection. Reordering
        ' the buttons in the designer changes which action runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Consulta de Cuentas Contables
                Try
                    Dim frm As New frmCnt_ConsultaCuentas
                    frm.ShowDialog()
                    frm.Dispose()
                    ' The query dialog returns the chosen key through modClaveCnt. An empty value
                    ' means nothing was picked.
                    If modClaveCnt = "" Then
                        txtCc1.Focus()
                    Else
                        ' A full key such as "1105 0001 0002 0003" has its segments at positions
                        ' 1, 6, 11 and 16. For a shorter key like "1105 0001", Mid returns "" for
                        ' the missing segments. Setting txtCc1 and the other boxes fires their
                        ' TextChanged lookups, so strCtaContab is set to the whole key only after
                        ' them.
                        txtCc1.Text = Mid(modClaveCnt, 1, 4)
                        txtCc2.Text = Mid(modClaveCnt, 6, 4)
                        txtCc3.Text = Mid(modClaveCnt, 11, 4)
                        txtCc4.Text = Mid(modClaveCnt, 16, 4)
                        strCtaContab = modClaveCnt
                        Verifica_Cc()
                        txtCodAgr.Text = mCodAgr
                        txtCodAgr.Focus()
                    End If
                Catch ex As Exception
                End Try
            Case 8 'Grabar la nueva cuenta contable
                Try
                    Proceso_grabar()
                Catch ex As Exception
                End Try
            Case 10 'Cancela proceso
                Try
                    Proceso_cancelar()
                Catch ex As Exception
                End Try
            Case 12 'Borrar una cuenta contable
                'Verificando si hay cuentas de nivel inferior
                Verifica_nivelInf()
                If Not bolExisteNivInf Then
                    Select Case Len(strCtaContab.Trim)
                        ' Accounts of 1, 2 or 4 characters need no kardex check. Keys of 9, 14 and
                        ' 19 characters go to the stored procedure matching their level, and
                        ' lblSub1 to lblSub3 give the name for the message.
                        Case 1, 2, 4
                            bolBorrar = True
                        Case 9 'Verificando el Cardex de la Subcuenta 1
                            strCdx = "EXEC sp_CdxSub1 " & PreparaStr(strCtaContab)
                            Leer_Cdx()
                            strMsg = lblSub1.Text
                            Verifica_Cdx()
                        Case 14 'Verificando el Cardex de la Subcuenta 2
                            strCdx = "EXEC sp_CdxSub2 " & PreparaStr(strCtaContab)
                            Leer_Cdx()
                            strMsg = lblSub2.Text
                            Verifica_Cdx()
                        Case 19 'Verificando el Cardex de la Subcuenta 3
                            strCdx = "EXEC sp_CdxSub3 " & PreparaStr(strCtaContab)
                            Leer_Cdx()
                            strMsg = lblSub3.Text
                            Verifica_Cdx()
                    End Select
                    ' bolBorrar decides whether Proceso_borrar runs.
                    If bolBorrar Then Proceso_borrar()
                Else
                    MessageBox.Show("No se permite la baja de esta cuenta contable " & vbCr & strCtaContab & " " & txtDesc.Text & vbCr & "Tiene subcuentas. ", "Baja no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Whatever the outcome, the screen returns to a blank, locked state with account
                ' entry enabled.
                Inicializar_camposTxt()
                ActivarInactivar_campos(False)
                Activar_Cuenta(True)
                txtCc1.Focus()
            Case 17 'Alta de Centro de Costos
                Dim frm As New frmCnt_AltaCenCosto
                frm.ShowDialog()
                frm.Dispose()
                ' The grid is reloaded because the dialog may have added cost centres.
                Exhibe_grid()
                txtCodAgr.Text = mCodAgr
                txtCodAgr.Focus()
            Case 19 'Asignar Centros de Costos
                ' The account and its description reach the assignment dialog through the shared
                ' fields modCta and modDes. Afterwards the grid and check boxes are reloaded to
                ' show the new assignment.
                modCta = strCtaContab
                modDes = txtDesc.Text
                Dim frm As New frmCnt_AsignarCec
                frm.ShowDialog()
                frm.Dispose()
                Exhibe_grid()
                Exhibir_VecCC()
                txtCodAgr.Text = mCodAgr
                txtCodAgr.Focus()
            Case 21 'Importar de Archivos Externos
                Importar_Archivos()
        End Select

    End Sub

    Private Sub grdCen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCen.Click

        ' Clicking selects the whole current row. CurrentRowIndex -1 means the grid has no current
        ' row.
        If grdCen.CurrentRowIndex <> -1 Then grdCen.Select(grdCen.CurrentRowIndex)

    End Sub

    Private Sub grdCen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCen.DoubleClick

        If grdCen.CurrentRowIndex = -1 Then
            'En caso de que no encuentre registro
        Else
            ' The cost-centre key is also the index of its check box, so "005" toggles ctrlCC(5).
            ' Keys above intMax have no check box and are ignored.
            strCC = davCec.Item(grdCen.CurrentRowIndex).Item("CntCec_Clave").ToString.Trim
            If Val(strCC) <= intMax Then
                If ctrlCC(CInt(strCC)).Checked Then
                    ctrlCC(CInt(strCC)).Checked = False
                Else
                    ctrlCC(CInt(strCC)).Checked = True
                End If
            End If
        End If

    End Sub

    Private Sub ConCatSat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConCatSat.Click

        Dim frm As New frmCnt_ConsultarCatSat
        frm.ShowDialog()
        frm.Dispose()
        ErrorProv.SetError(txtCodAgr, "")
        ' The SAT catalogue dialog returns its pick in modClaveConc. When it is empty, focus stays
        ' on the grouping code.
        If modClaveConc = "" Then
            txtCodAgr.Focus()
        Else
            txtCodAgr.Text = modClaveConc
            txtDesc.Focus()
        End If

    End Sub

    Private Sub ConsultarCatalogoDeMonedasSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarCatalogoDeMonedasSATToolStripMenuItem.Click

        Dim frm As New frmCnt_ConsultarCatMon
        frm.ShowDialog()
        frm.Dispose()
        ErrorProv.SetError(txtMon, "")
        ' The currency dialog uses the same modClaveConc field and also returns the description in
        ' mDes. Setting txtMon.Text fires its TextChanged validation.
        If modClaveConc = "" Then
            txtMon.Focus()
        Else
            txtMon.Text = modClaveConc
            lblDesMon.Text = mDes
            txtMon.Focus()
        End If

    End Sub

    Private Sub cmnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConCatCta.Click

        Dim frm As New frmCnt_ConsultaCuentas
        frm.ShowDialog()
        frm.Dispose()
        If modClaveCnt = "" Then
            txtCc1.Focus()
        Else
            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            txtCc3.Text = Mid(modClaveCnt, 11, 4)
            txtCc4.Text = Mid(modClaveCnt, 16, 4)
            ' The same flow as the toolbar query, but the import button is also re-evaluated for
            ' the loaded key.
            strCtaContab = modClaveCnt
            Verifica_Cc()
            txtCodAgr.Text = mCodAgr
            verificar_Importar()
            txtCodAgr.Focus()
        End If

    End Sub

    Private Sub verificar_Importar()

        ' Import is enabled only for keys of 4, 9 or 14 characters, meaning the first three
        ' segment levels. Group keys of 1 or 2 characters and full 19-character keys disable it.
        Select Case Len(strCtaContab)
            Case 4, 9, 14
                tbaPrincipal.Buttons(21).Enabled = True
            Case Else
                tbaPrincipal.Buttons(21).Enabled = False
        End Select

    End Sub

    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged

        ' The lookup runs only when the segment reaches MaxLength, so partial typing doesn't query
        ' the database.
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' In VB a string compared with Nothing also matches "", so an empty name counts as not
            ' found.
            If strCtaM123 <> Nothing Then lblMayor.Text = strCtaM123.Trim Else lblMayor.Text = ""
            verificar_Importar()
            txtCc2.Focus()
        End If

    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter on a one- or two-digit key accepts it as a group-level account without the
            ' other segments. Three digits do nothing, and four move on to the second segment.
            Select Case Len(txtCc1.Text)
                Case 1, 2
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Focus()
                Case 4
                    txtCc2.Focus()
            End Select
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress

        ' Enter, Tab and Escape are swallowed so they don't reach the box. Digits and control keys
        ' such as Backspace pass, and everything else is blocked.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged

        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            ' The single space between segments matters: positions and lengths elsewhere, for
            ' example 9 for two segments, depend on it.
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then lblSub1.Text = strCtaM123.Trim Else lblSub1.Text = ""
            verificar_Importar()
            txtCc3.Focus()
        End If

    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If

    End Sub

    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc2.Text)
                ' An empty second segment on Enter accepts the four-digit key as a top-level
                ' account. The grouping code is cleared for new entry.
                Case 0
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Text = ""
                    txtCodAgr.Focus()
                Case 1, 2, 3
                    ' Short input is left-padded with zeros, so "7" becomes "0007". When that
                    ' reaches MaxLength, TextChanged runs the name lookup and moves focus on.
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case txtCc2.MaxLength
                    txtCc3.Focus()
            End Select
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus

        ' A segment can't be entered before the first one has text.
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
            Exit Sub
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged

        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' A found name means the account exists. Otherwise it is new, and its parent at the
            ' 9-character level is checked for kardex movements.
            If strCtaM123 <> Nothing Then
                lblSub2.Text = strCtaM123.Trim
            Else
                lblSub2.Text = ""
                'Verificando el Cardex de la Subcuenta 1
                strCdx = "EXEC sp_CdxSub1 " & PreparaStr(Mid(strCtaContab, 1, 9))
                Leer_Cdx()
                If bolCdx Then
                    MessageBox.Show("No se permite el alta de esta cuenta contable. " & vbCr & "La subcuenta " & Mid(strCtaContab, 1, 9) & " " & lblSub1.Text & vbCr & "Tiene movimientos en cardex. ", "Alta no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Clearing the segment refuses the new account. The TextChanged it fires does
                    ' nothing because the length is then 0.
                    txtCc3.Text = ""
                    txtCc3.SelectAll()
                    txtCc3.Focus()
                    Exit Sub
                End If
            End If
            verificar_Importar()
            txtCc4.Focus()
        End If

    End Sub

    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If

    End Sub

    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc3.Text)
                Case 0
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Focus()
                Case 1, 2, 3
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus

        ' Focus is pushed back to the first incomplete segment. A third segment is accepted only
        ' under a four-digit first segment and a non-empty second; otherwise the second is cleared
        ' and refocused.
        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            ElseIf Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
                Exit Sub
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

    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged

        If Len(txtCc4.Text) = txtCc4.MaxLength Then
            ' With the fourth segment the key reaches its full 19 characters.
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' An existing account is loaded straight away. A new one first needs its 14-character
            ' parent to have no kardex movements.
            If strCtaM123 <> Nothing Then
                lblSub3.Text = strCtaM123.Trim
                Verifica_Cc()
                txtCodAgr.Focus()
            Else
                lblSub3.Text = ""
                'Verificando el Cardex de la Subcuenta 2
                strCdx = "EXEC sp_CdxSub2 " & PreparaStr(Mid(strCtaContab, 1, 14))
                Leer_Cdx()
                If bolCdx Then
                    MessageBox.Show("No se permite el alta de esta cuenta contable. " & vbCr & "La subcuenta " & Mid(strCtaContab, 1, 14) & " " & lblSub2.Text & vbCr & "Tiene movimientos en cardex. ", "Alta no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc4.Text = ""
                    txtCc4.SelectAll()
                    txtCc4.Focus()
                    Exit Sub
                Else
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Focus()
                End If
            End If
            ' A 19-character key always disables import here.
            verificar_Importar()
            txtCodAgr.Focus()
        End If

    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If

    End Sub

    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc4.Text)
                Case 0
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Focus()
                Case 1, 2, 3
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                ' Padding in the cases above fires TextChanged, which runs the full-key checks.
                ' Focus then goes to the grouping code in every case.
                Case txtCc4.MaxLength
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Focus()
            End Select
            txtCodAgr.Focus()
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' Digits and control keys also raise the form's own KeyPress event.
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus

        ' Focus goes back to the earliest empty segment before the fourth one.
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
            Exit Sub
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtCodAgr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodAgr.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Leer_CodAgr resolves the typed code into strCodAgr. An empty result means the code
            ' is not in the SAT catalogue.
            Leer_CodAgr()
            ' Group-level keys shorter than 4 characters skip the grouping-code check.
            If Len(strCtaContab) >= 4 Then
                If strCodAgr = "" Or strCodAgr = Nothing Then
                    Beep()
                    ErrorProv.SetError(txtCodAgr, "No existe código agrupador en catálogo del SAT.")
                    txtCodAgr.Focus()
                Else
                    ErrorProv.SetError(txtCodAgr, "")
                    txtDesc.Focus()
                End If
            End If
        End If

    End Sub

    Private Sub txtCodAgr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodAgr.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Up or Escape in the description drops the whole edit and returns to a blank account
            ' key.
            Inicializar_camposTxt()
            ActivarInactivar_campos(False)
            Activar_Cuenta(True)
            txtCc1.Focus()
        End If

    End Sub

    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter and Down move to the next control in tab order. The matching KeyUp handlers
            ' send Shift+Tab to go back.
            SendKeys.Send("{TAB}")
        End If

    End Sub

    Private Sub txtCen_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            SendKeys.Send("+{TAB}")
        End If

    End Sub

    Private Sub txtCen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            SendKeys.Send("{TAB}")
        End If

    End Sub

    Private Sub cmbTip_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTip.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            SendKeys.Send("+{TAB}")
        End If

    End Sub

    Private Sub cmbTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTip.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            SendKeys.Send("{TAB}")
        End If

    End Sub

    Private Sub cmbNat_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNat.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            SendKeys.Send("+{TAB}")
        End If

    End Sub

    Private Sub txtMon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMon.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            SendKeys.Send("{TAB}")
        End If

    End Sub

    Private Sub txtMon_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMon.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            SendKeys.Send("+{TAB}")
        End If

    End Sub

    Private Sub txtMon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMon.TextChanged

        ' Validation is skipped while bLoad is set. Load clears it, so values set during start-up
        ' aren't checked.
        If Not bLoad Then
            ' The code is checked only once it reaches full length. Leer_Mon reports the result
            ' through bolExiste, and the error icon shows or clears to match.
            If Len(txtMon.Text) = txtMon.MaxLength Then
                Leer_Mon()
                If bolExiste Then
                    ErrorProv.SetError(txtMon, "")
                Else
                    ErrorProv.SetError(txtMon, "No existe el código de moneda")
                End If
                txtMon.Focus()
            End If
        End If

    End Sub

    Private Sub Verifica_Cc()

        ' strClave holds only the digits, without spaces, so "1105 0001" counts as 8 characters
        ' here.
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        If Len(strClave) <> 0 Then
            ' Once a key exists, the segment boxes are locked and the detail fields opened before
            ' the data is read.
            Activar_Cuenta(False)
            ActivarInactivar_campos(True)
            Habilitar_Cc()
            Agregar_espacios()
            ' For keys deeper than the first level, strCtaContab is cut to its first 4 characters
            ' so Leer_CtaContab returns the top-level name for lblMayor. The full key is then
            ' restored. Dropping the restore would load the wrong account below.
            If Len(strCtaContab) > 4 Then
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
            End If
            ' Leer_CtaContab reads the account in strCtaContab and leaves its description in
            ' strDesc. Exhibir_VecCC then ticks its cost centres.
            Leer_CtaContab()
            txtDesc.Text = strDesc
            Exhibir_VecCC()
            txtCodAgr.Text = mCodAgr
            txtCodAgr.Focus()
        Else
            txtCc1.Focus()
        End If

    End Sub

    Private Sub Verifica_nivelInf()

        'Verificando si hay cuentas de nivel inferior
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        ' The digit count selects the query for children exactly one level down. For example, 8
        ' digits ("1105 0001") looks for 14-character keys starting with those 9 characters.
        If Len(strClave) <> 0 Then
            Agregar_espacios()
            'Asumimos que existe nivel inferior
            bolExisteNivInf = True
            Select Case Len(strClave)
                Case 1
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,1) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("2") & ""
                    Leer_NivelInf()
                Case 2
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,2) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("4") & ""
                    Leer_NivelInf()
                Case 4
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,4) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("9") & ""
                    Leer_NivelInf()
                Case 8
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                    Leer_NivelInf()
                Case 12
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Leer_NivelInf()
                ' Sixteen digits is the deepest level, so such an account can't have children.
                Case 16
                    bolExisteNivInf = False
            End Select
        End If

    End Sub

    Private Sub Leer_NivelInf()

        'Pone a True bolExisteNivInf en caso de que existan registros o falle la consulta
        Try
            ' Reset first, so the flag is True only when the query returns at least one row or fails.
            bolExisteNivInf = False
            ' Each call opens its own connection and releases it in Finally, so nothing stays open
            ' between checks.
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader
            ' Only whether a row exists matters, so the reader is never read through.
            If darNivInf.HasRows Then
                bolExisteNivInf = True
            End If
        Catch ex As Exception
            ' A failed query leaves the flag True, so deletion is refused rather than allowed.
            bolExisteNivInf = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            ' The reader is closed before the connection that it uses.
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try

    End Sub

End Class
End Namespace
