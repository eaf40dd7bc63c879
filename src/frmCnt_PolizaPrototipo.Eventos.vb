Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_PolizaPrototipo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies the logo image shown at Load; the Timer1 rotation later draws from a copy of it.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Private datCdx As DataTable         'Movimientos de la póliza prototipo (vwPro)
    Private davCdx As DataView          'Integra el grid al DataView
    Private drCdx As DataRow            'Movimiento en modificación; Nothing para uno nuevo
    ''' <summary>
    ''' Account key of the line loaded from the grid, copied from its aCta column.
    ''' </summary>
    Private strCtaContab As String
    Private decDebe, decHaber As Decimal
    ''' <summary>
    ''' intIr is the rotation angle for the next tick, intJr counts Timer2 ticks, and intSegundos is
    ''' the tick count that starts a new turn of the logo.
    ''' </summary>
    Private intIr, intJr, intSegundos As Integer
    ''' <summary>
    ''' Holds the current angle as text; Timer1 converts it back with CSng.
    ''' </summary>
    Private strRota As String

    Private Sub frmCnt_PolizaPrototipo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Timer2 drives the logo animation from the moment the form opens.
        Me.Timer2.Enabled = True
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo
        PicLogoF.Image = claExhibeLogo.clase_imgLogo
        ' The tick only mirrors the shared modExhPol setting ("1" ticks it), and disabling the box
        ' keeps the user from changing it here.
        chkPoliza.Checked = (modExhPol = "1")
        chkPoliza.Enabled = False
        lblNomMes.Text = modNomMes
        btnBorrar.Visible = False
        Autoriza_botones()
        Proceso_inicializar()
    End Sub

#Region "Botones"
    ''' <summary>
    ''' The cases are positions in tbaPrincipal.Buttons, separators included.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Positions not listed are separators or do nothing. Each dialog is disposed right after
        ' ShowDialog, because a form shown modally is hidden, not released, when it closes.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Consultar pólizas prototipo
                Consulta_PolizasPrototipo()
            Case 4 'Alta de pólizas prototipo
                Dim AltaPolPro As New frmCnt_AltaPolPro
                AltaPolPro.ShowDialog()
                AltaPolPro.Dispose()
            Case 10 'Consultar catálogo de cuentas
                Consulta_Cuentas()
            Case 12 'Alta de cuentas contables
                Dim AltaCta As New frmCnt_AltaCtaContab
                AltaCta.ShowDialog()
                AltaCta.Dispose()
                txtCc1.Focus()
            Case 18 'Consultar conceptos
                Consulta_Conceptos()
            Case 20 'Alta de conceptos
                Dim AltaConc As New frmCnt_AltaConc
                AltaConc.ShowDialog()
                AltaConc.Dispose()
                txtConc.Focus()
            Case 22 'Borrar el movimiento escogido en el grid
                ' drCdx is only set by a grid click, so with no line loaded there is nothing to
                ' delete.
                If drCdx Is Nothing Then Exit Sub
                ' The grid is unbound while the row is deleted and then rebound to davCdx, so it
                ' redraws from the view without that row before the totals are recomputed.
                grdCdx.DataSource = Nothing
                drCdx.Delete()
                grdCdx.DataSource = davCdx
                Calcula_total()
                Inicializa_Movimiento()
                txtCc1.Focus()
            Case 24 'Cancelar movimiento contable
                Inicializa_Movimiento()
                txtCc1.Focus()
            Case 30 'Imprimir
                Imprimir_PolizaPrototipo()
            Case 32 'Grabar
                ' The wait cursor covers the whole save and goes back to the default when
                ' Grabar_PolizaPrototipo returns.
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Grabar_PolizaPrototipo()
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 34 'Nueva póliza
                Proceso_inicializar()
        End Select
    End Sub

    Private Sub btnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificar.Click
        ' The account is checked first. AndAlso stops at the first amount that fails, so the
        ' credit box is not formatted when the debit is bad, and nothing is written to the grid
        ' unless both pass.
        If Not Valida_Cuenta() Then Exit Sub
        If Formato_Importe(txtDebe) AndAlso Formato_Importe(txtHaber) Then Registra_EnGrid()
    End Sub
#End Region

#Region "Menús contextuales"
    Private Sub cmnuConPolProt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConPolProt.Click
        Consulta_PolizasPrototipo()
    End Sub

    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        Consulta_Cuentas()
    End Sub

    Private Sub cmnuConConc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConConc.Click
        Consulta_Conceptos()
    End Sub

    ''' <summary>
    ''' The key is the slot of the sales or cost-of-sales amounts (modImpIntVta) that frmCnt_Poliza
    ''' puts on this line; a CV prototype lists the cost-of-sales concepts.
    ''' </summary>
    Private Sub mncConIntVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncConIntVta.Click
        ' modBanCon only holds 1 while the dialog is open, and it is reset to 0 straight after, so
        ' other look-ups see it cleared.
        modBanCon = IIf(lblTipo.Text = "CV", 1, 0)
        Dim fConcVta As New frmCnt_ConsultarConcPolVta
        fConcVta.ShowDialog()
        fConcVta.Dispose()
        modBanCon = 0
        ' The dialog reports its choice through modClaveConc; an empty value means nothing was
        ' chosen and the user goes back to the number box.
        If modClaveConc = "" Then
            txtNum.Focus()
        Else
            txtNum.Text = modClaveConc
        End If
    End Sub

    Private Sub mnuConLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConLocal.Click
        ' Localities are listed unfiltered, which is why the locality argument is empty.
        Consulta_Activos(txtLoc, "aCveLoc", "")
    End Sub

    Private Sub mnuConTipAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConTipAct.Click
        ' The trimmed locality filters the types, e.g. typing 03 lists only the types found under
        ' locality 03.
        Consulta_Activos(txtTip, "aCveTip", txtLoc.Text.Trim)
    End Sub

    ''' <summary>
    ''' Localities and asset types have no catalogue: the dialog lists the codes of the fixed assets
    ''' (vwDepAct) that frmCnt_Poliza loads by them; the types, of the locality typed when there is one.
    ''' </summary>
    Private Sub Consulta_Activos(ByVal txtCampo As TextBox, ByVal strCol As String, ByVal strLoc As String)
        Dim fConAct As New frmCnt_ConsultaActivos
        fConAct.strCol = strCol
        fConAct.strLoc = strLoc
        fConAct.ShowDialog()
        fConAct.Dispose()
        ' modClaveCat carries the dialog's choice; an empty value leaves the field as it was and
        ' puts focus back in it.
        If modClaveCat = "" Then
            txtCampo.Focus()
        Else
            txtCampo.Text = modClaveCat
        End If
    End Sub

    Private Sub Consulta_PolizasPrototipo()
        Dim fExhPolPro As New frmCnt_ConsultaPolPro
        fExhPolPro.ShowDialog()
        fExhPolPro.Dispose()
        ' modPolPro is empty when the dialog was closed without a choice.
        If modPolPro = "" Then
            txtPol.Focus()
        Else
            ' The form is reset before the key is written, so the assignment fires
            ' txtPol_TextChanged and loads the chosen prototype onto a fresh form.
            Proceso_inicializar()
            txtPol.Text = modPolPro
        End If
    End Sub

    Private Sub Consulta_Cuentas()
        Dim fCatCta As New frmCnt_CatCtaDesMay
        fCatCta.ShowDialog()
        fCatCta.Dispose()
        If modClaveCnt = "" Then
            txtCc1.Focus()
            Exit Sub
        End If
        ' The chosen key is spread over the level boxes, and then the account is checked again;
        ' the result of Valida_Cuenta is not used here.
        Asigna_txtCC()
        Valida_Cuenta()
    End Sub

    Private Sub Consulta_Conceptos()
        Dim ConConc As New frmCnt_ConsultaConc
        ConConc.ShowDialog()
        ConConc.Dispose()
        If modClaveConc = "" Then
            txtConc.Focus()
        Else
            ' Column 1 of the concept record becomes the line's text. If no record comes back, the
            ' box keeps its previous text but is still selected, and focus still moves to the
            ' debit.
            Dim objCon() As Object = Leer_Registro("SELECT * FROM CntCon WHERE CntCon_Clave = @Cve", modClaveConc)
            If objCon IsNot Nothing Then txtConc.Text = objCon(1).ToString.Trim
            txtConc.SelectAll()
            txtDebe.Focus()
        End If
    End Sub
#End Region

#Region "Póliza prototipo"
    Private Sub txtPol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPol.TextChanged
        ' TextChanged fires on every keystroke, but the look-up only runs once the text fills
        ' MaxLength. Clearing the text after a miss re-enters here and stops at this test.
        If Len(txtPol.Text) <> txtPol.MaxLength Then Exit Sub
        Dim objPol() As Object = Leer_Registro("SELECT * FROM CntProCat WHERE CntProCat_Pol = @Cve", txtPol.Text)
        If objPol Is Nothing Then
            MessageBox.Show("No existe la póliza prototipo " & txtPol.Text, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPol.Text = ""
            txtPol.Focus()
            Exit Sub
        End If
        ' Column 1 is the prototype's name and column 2 its type; the type in lblTipo is what
        ' mncConIntVta tests for "CV".
        lblNomPol.Text = objPol(1).ToString.Trim
        lblTipo.Text = objPol(2).ToString.Trim
        Carga_Grid()
        ' The key box is locked once a prototype is loaded, and account entry and the action
        ' buttons are switched on for its lines.
        txtPol.Enabled = False
        fraCuenta.Enabled = True
        Activar_botones(True)
        Inicializa_Movimiento()
        txtCc1.Focus()
    End Sub

    Private Sub txtPol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPol.KeyDown
        ' Or is not short-circuited, so both key tests run; padding only happens when the box
        ' holds something other than blanks.
        If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down) And Len(txtPol.Text.Trim) > 0 Then
            ' "7" becomes "007", which fires TextChanged and the look-up.
            txtPol.Text = StrDup(3 - Len(txtPol.Text.Trim), "0") & txtPol.Text.Trim
        End If
    End Sub
#End Region

#Region "Cuenta contable"
    Private Sub txtCc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        ' Each level passes the full key so far, joined with spaces. For example, with 1101 in
        ' txtCc1 and 0001 in txtCc2, the second level looks up "1101 0001" and names it in
        ' lblSub1, and txtCc3 is the next box.
        Leer_Nivel(txtCc1, txtCc1.Text, lblMayor, txtCc2)
    End Sub

    Private Sub txtCc2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        Leer_Nivel(txtCc2, txtCc1.Text & " " & txtCc2.Text, lblSub1, txtCc3)
    End Sub

    Private Sub txtCc3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        Leer_Nivel(txtCc3, txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text, lblSub2, txtCc4)
    End Sub

    Private Sub txtCc4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        ' The last level has no next box, so Nothing is passed and its description goes to
        ' lblDesc.
        Leer_Nivel(txtCc4, txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text, lblDesc, Nothing)
    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        ' Levels are four characters long; a shorter first level keeps focus where it is.
        If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down) And Len(txtCc1.Text) = 4 Then txtCc2.Focus()
    End Sub

    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then Enter_Nivel(txtCc2, txtCc3)
    End Sub

    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then Enter_Nivel(txtCc3, txtCc4)
    End Sub

    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then Enter_Nivel(txtCc4, Nothing)
    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        ' Up or Esc steps back to the previous level; KeyUp is used so the key that arrived in
        ' this box is not handled twice.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then txtCc1.Focus()
    End Sub

    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then txtCc2.Focus()
    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then txtCc3.Focus()
    End Sub

    ''' <summary>
    ''' A level can't be entered while the one above it is incomplete; focus goes back up.
    ''' </summary>
    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        ' This keeps the user from clicking into a lower level while the level above it has fewer
        ' or more than four characters.
        If Len(txtCc1.Text) <> 4 Then txtCc1.Focus()
    End Sub

    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        If Len(txtCc2.Text) <> 4 Then txtCc2.Focus()
    End Sub

    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        If Len(txtCc3.Text) <> 4 Then txtCc3.Focus()
    End Sub

    ''' <summary>
    ''' Digits only; Enter, Tab and Esc are swallowed because KeyDown and KeyUp move between fields.
    ''' </summary>
    Private Sub txtClave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPol.KeyPress, txtCc1.KeyPress, txtCc2.KeyPress, txtCc3.KeyPress, txtCc4.KeyPress, txtNum.KeyPress, txtLoc.KeyPress, txtTip.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "Movimiento"
    Private Sub txtConc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConc.KeyUp
        ' Up or Esc on the concept abandons the line being entered and starts over at the account.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Inicializa_Movimiento()
            txtCc1.Focus()
        End If
    End Sub

    Private Sub txtConc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConc.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then txtDebe.Focus()
    End Sub

    Private Sub txtConc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConc.KeyPress
        ' The concept is free text; only Enter, Tab and Esc are swallowed so that they do not
        ' reach the box.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub txtNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNum.TextChanged
        ' A full-length number moves on by itself, without waiting for Enter.
        If Len(txtNum.Text) = txtNum.MaxLength Then txtDebe.Focus()
    End Sub

    Private Sub txtNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNum.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            ' A single digit is zero-padded, e.g. 5 becomes 05; if that fills MaxLength,
            ' TextChanged then moves focus to the debit.
            If Len(txtNum.Text) = 1 Then
                txtNum.Text = "0" & txtNum.Text
            Else
                txtDebe.Focus()
            End If
        End If
    End Sub

    Private Sub txtNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNum.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then txtConc.Focus()
    End Sub

    Private Sub txtLoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLoc.TextChanged
        If Len(txtLoc.Text) = txtLoc.MaxLength Then txtTip.Focus()
    End Sub

    Private Sub txtLoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLoc.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then txtTip.Focus()
    End Sub

    Private Sub txtTip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        If Len(txtTip.Text) = txtTip.MaxLength Then txtDebe.Focus()
    End Sub

    Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then txtDebe.Focus()
    End Sub

    ''' <summary>
    ''' A line holds a debit or a credit, so focus bounces to the box that has the amount.
    ''' </summary>
    Private Sub txtDebe_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebe.GotFocus
        ' With both amounts at zero neither box bounces, so the user can still pick either side.
        If Val(txtHaber.Text) <> 0 Then txtHaber.Focus()
    End Sub

    Private Sub txtHaber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHaber.GotFocus
        If Val(txtDebe.Text) <> 0 Then txtDebe.Focus()
    End Sub

    Private Sub txtDebe_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDebe.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then txtConc.Focus()
    End Sub

    Private Sub txtHaber_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHaber.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then txtDebe.Focus()
    End Sub

    ''' <summary>
    ''' A prototype's amounts may be zero: frmCnt_Poliza fills them from the interfaces, on the side
    ''' that cmbCA gives (C = "0" debit, A = "1" credit).
    ''' </summary>
    Private Sub txtDebe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDebe.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            ' A zero debit is shown as 0.00 and entry passes to the credit. A nonzero debit that
            ' formats forces the credit to 0.00, sets cmbCA to C (debit) and writes the line.
            If Val(txtDebe.Text) = 0 Then
                txtDebe.Text = Format(0, "#,##0.00")
                txtHaber.Focus()
            ElseIf Formato_Importe(txtDebe) Then
                txtHaber.Text = Format(0, "#,##0.00")
                cmbCA.SelectedIndex = 0
                Registra_EnGrid()
            End If
        End If
    End Sub

    Private Sub txtHaber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHaber.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            ' A blank credit counts as 0, so a line with both amounts at zero can still be
            ' written.
            If txtHaber.Text.Trim = "" Then txtHaber.Text = "0"
            If Not Formato_Importe(txtHaber) Then Exit Sub
            txtDebe.Text = Format(0, "#,##0.00")
            ' Only a nonzero credit forces cmbCA to A. With 0.00 on both sides, cmbCA keeps
            ' whatever was picked, and that side is the one frmCnt_Poliza fills later.
            If CDec(txtHaber.Text) <> 0 Then cmbCA.SelectedIndex = 1
            Registra_EnGrid()
        End If
    End Sub

    ''' <summary>
    ''' Digits, control keys, "." and "-"; the amount itself is checked by CDec on Enter.
    ''' </summary>
    Private Sub txtImporte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDebe.KeyPress, txtHaber.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-") Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Click or double-click loads the line into the entry fields; Enter on an amount or
    ''' btnModificar writes it back, "Borrar concepto" deletes it.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        ' CurrentRowIndex indexes the view, not the table, so it is checked against davCdx.Count
        ' and resolved through davCdx to reach the row in view order.
        If davCdx Is Nothing OrElse grdCdx.CurrentRowIndex < 0 OrElse grdCdx.CurrentRowIndex >= davCdx.Count Then Exit Sub
        Dim drv As DataRowView = davCdx(grdCdx.CurrentRowIndex)
        ' The entry fields are reset before the line's values are loaded, so the reset cannot
        ' overwrite them.
        Inicializa_Movimiento()
        modClaveCnt = drv("aCta").ToString.Trim
        Asigna_txtCC()
        strCtaContab = modClaveCnt
        lblDesc.Text = drv("aNom").ToString.Trim
        txtConc.Text = drv("aDes").ToString.Trim
        txtNum.Text = drv("aNum").ToString.Trim
        txtLoc.Text = drv("aLoc").ToString.Trim
        txtTip.Text = drv("aTipAct").ToString.Trim
        ' aCA "1" selects A (credit); anything else selects C (debit).
        cmbCA.SelectedIndex = IIf(drv("aCA").ToString.Trim = "1", 1, 0)
        txtDebe.Text = Format(CDec(drv("aDeb")), "#,##0.00")
        txtHaber.Text = Format(CDec(drv("aHab")), "#,##0.00")
        ' drCdx is assigned after the reset and keeps the row being edited; toolbar position 22
        ' deletes this row, and the next line enables it.
        drCdx = drv.Row
        Activar_campos(True, True)
        grdCdx.Select(grdCdx.CurrentRowIndex)
        btnModificar.Visible = True
        tbaPrincipal.Buttons(22).Enabled = True
        txtConc.Focus()
    End Sub
#End Region

#Region "Logotipo"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The angle used is intIr's value before the increment, so the first turn runs from 0 to
        ' 360 degrees and later turns from 1 to 360.
        strRota = intIr : intIr += 1
        Dim bm_mask As New Bitmap(PicLogoF.Image)
        Dim bm As Bitmap
        Dim src_points() As Point
        Dim logo_largo As Single = bm_mask.Width
        Dim logo_alto As Single = bm_mask.Height
        src_points = New Point() {New Point(0, 0), New Point(logo_largo, 0), New Point(0, logo_alto), New Point(logo_largo, logo_alto)}
        ' Move the logo centre to the origin so the rotation turns about it.
        For i As Long = 0 To 3
            src_points(i).X -= logo_largo / 2
            src_points(i).Y -= logo_alto / 2
        Next i
        ' intIr is the angle in degrees and grows by one per tick.
        Dim theta As Single = CSng(strRota) * Math.PI / 180.0
        Dim sinTheta As Single = Math.Sin(theta)
        Dim cosTheta As Single = Math.Cos(theta)
        Dim new_x, new_y As Single
        For j As Long = 0 To 3
            new_x = src_points(j).X
            new_y = src_points(j).Y
            ' On screen, with y pointing down, this turns the image counter-clockwise. For a
            ' 100×60 logo at 90°, the centred corners (-50,-30), (50,-30), (-50,30) and (50,30)
            ' become (-30,50), (-30,-50), (30,50) and (30,-50).
            src_points(j).X = CInt(new_x * cosTheta + new_y * sinTheta)
            src_points(j).Y = CInt(-new_x * sinTheta + new_y * cosTheta)
        Next j
        Dim xmin As Single = src_points(0).X
        Dim ymin As Single = src_points(0).Y
        For p As Long = 1 To 3
            If xmin > src_points(p).X Then xmin = src_points(p).X
            If ymin > src_points(p).Y Then ymin = src_points(p).Y
        Next p
        For p As Long = 0 To 3
            ' The corners are shifted so that the smallest x and y become 0. In the 90° example,
            ' xmin = -30 and ymin = -50, so the points become (0,100), (0,0), (60,100) and (60,0).
            src_points(p).X -= xmin
            src_points(p).Y -= ymin
        Next p
        ' Because the corners are symmetric about the centre, the width and height are twice the
        ' negated minima; the 90° example gives a 60×100 bitmap.
        bm = New Bitmap(CInt(-2 * xmin), CInt(-2 * ymin))
        Dim gr_dest As Graphics = Graphics.FromImage(bm)
        ' DrawImage takes the upper-left, upper-right and lower-left corners only.
        ReDim Preserve src_points(2)
        gr_dest.DrawImage(bm_mask, src_points)
        gr_dest.Dispose()
        bm_mask.Dispose()
        ' PicLogoF keeps the original logo, the source of every turn; it is not disposed.
        Dim imgAnt As Image = PicLogo.Image
        PicLogo.Image = bm
        ' PicLogo receives a new bitmap on each tick, so the previous one is disposed. The
        ' identity check keeps the image PicLogoF holds alive, even when PicLogo showed that same
        ' object.
        If imgAnt IsNot Nothing AndAlso imgAnt IsNot PicLogoF.Image Then imgAnt.Dispose()
        ' After the 360° frame the turn stops, and Timer2 restarts it later.
        If intIr > 360 Then
            Timer1.Enabled = False
            intIr = 1
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        intJr += 1
        ' The first turn starts when intJr reaches intSegundos. Because the counter restarts at 1,
        ' later turns start every intSegundos − 1 ticks, e.g. every 9 ticks when intSegundos is
        ' 10. Timer2 keeps counting while a turn is running.
        If intJr = intSegundos Then
            Timer1.Enabled = True
            intJr = 1
        End If
    End Sub
#End Region

End Class
End Namespace
