' Event handlers for a budget-capture form. The user enters an accounting account key as up to
' four 4-digit segments (txtCc1 to txtCc4). Each segment, once full, is looked up by building an
' EXEC string and calling Leer_NomCta, which leaves the name in strCtaM123. When a last-level
' account is reached, the four budget fields open, and Enter/Down steps through them in a loop
' while Up/Escape steps back. Toolbar buttons are handled by their index, and the handlers share
' form-level state such as strCtaContab, modClaveCnt, bolExisteNivInf and bolExisteCnt with
' routines in other parts of this partial class.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Namespace TeldeLio
Partial Public Class frmCnt_AltaPresup
    Inherits System.Windows.Forms.Form
#Region "Load y Closed"
    ''' <summary>
    ''' Prepares the form in a fixed order: it resolves the Program Files folder, clears the lookup
    ''' state, builds the cost-center grid and filters, loads the accounts, leaves capture disabled
    ''' and then sets which toolbar buttons are enabled.
    ''' </summary>
    Private Sub frmCnt_AltaPresup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call claExhibeLogo.clase_ExhibeLogo()
        ' When the processor architecture is "AMD64", the 32-bit Program Files folder is used.
        ' strPF later forms the prefix of the Notepad path in toolbar case 26.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Clears the key returned by the account lookup dialog, so that no earlier selection is
        ' treated as a new one.
        modClaveCnt = ""
        strCuenta = ""
        Call Msg_Error()
        Call Tool_tips()
        Call Asignar_CC()
        Call Exhibe_grid()
        ' bLoad is True only while these two initializers run, so any code that reads it during
        ' those calls sees the load pass.
        bLoad = True
        Call Inicializar_camposTxt()
        Call Inicializa_Filtros()
        bLoad = False
        Call Exhibe_CtasContab()
        ' modBalRes takes the index that cmbMay holds after Exhibe_CtasContab has run and before
        ' Procesa_grid runs.
        modBalRes = cmbMay.SelectedIndex
        Call Procesa_grid()
        Call ActivarInactivar_campos(False)
        Call Autoriza_botones()
        lblNomMes.Text = modNomMes
        ' Character 79 of modOpciones enables button 24 (erase budgets) and character 80 enables
        ' button 26 (CSV import) only when it is "1". Any other character, or a string too short
        ' to reach that position (Mid$ then returns ""), leaves the button disabled.
        If Mid$(modOpciones, 79, 1) = "1" Then
            tbaPrincipal.Buttons(24).Enabled = True
        Else
            tbaPrincipal.Buttons(24).Enabled = False
        End If
        If Mid$(modOpciones, 80, 1) = "1" Then
            tbaPrincipal.Buttons(26).Enabled = True
        Else
            tbaPrincipal.Buttons(26).Enabled = False
        End If

        intCN = 0
        txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' Clears the capture fields when the form closes, so the shared variables do not keep the last
    ''' account.
    ''' </summary>
    Private Sub frmCnt_AltaPresup_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        Call Inicializar_camposTxt()
        txtCc1.Focus()
    End Sub
#End Region
#Region "Botones"
    ''' <summary>
    ''' Dispatches on the clicked button's position in the Buttons collection, so these numbers must
    ''' match the toolbar layout. Indexes not listed here do nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Buscar cuenta
                Try
                    ' The lookup dialog returns its selection through modClaveCnt. An empty string
                    ' means the user chose nothing.
                    With New frmCnt_ConsultaCuentas
                        .ShowDialog()
                        .Dispose()
                    End With
                    If modClaveCnt = "" Then
                        txtCc1.Focus()
                    Else
                        ' Splits the key at positions 1, 6, 11 and 16, four characters each. For
                        ' example, "1101 0001 0002 0003" gives 1101, 0001, 0002 and 0003. Each
                        ' assignment fires that segment's TextChanged lookup.
                        txtCc1.Text = Mid(modClaveCnt, 1, 4)
                        txtCc2.Text = Mid(modClaveCnt, 6, 4)
                        txtCc3.Text = Mid(modClaveCnt, 11, 4)
                        txtCc4.Text = Mid(modClaveCnt, 16, 4)
                        ' Sets the full key after the segment handlers have run, because those
                        ' handlers overwrite strCtaContab with partial keys, and Verifica_Cc needs
                        ' the whole one.
                        strCtaContab = modClaveCnt
                        Call Verifica_Cc()
                        txtPreMes.Focus()
                    End If
                Catch ex As Exception
                End Try

            ' Unlike the other cases, a save failure is shown to the user instead of being
            ' ignored.
            Case 8 'Guardar
                Try
                    Call Proceso_grabar()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Case 10 'Cancelar
                Try
                    Call Proceso_cancelar()
                Catch ex As Exception
                End Try

            Case 12 'Borrar
                ' Deletion goes ahead only when Verifica_nivelInf leaves bolExisteNivInf False,
                ' which means the account has no lower-level accounts.
                Call Verifica_nivelInf()
                If bolExisteNivInf = False Then
                    '------------------------------------------------------------------
                    'Proceso de borrado
                    '------------------------------------------------------------------
                    Select Case Len(strCtaContab.Trim)
                        ' The trimmed key length gives the level: 1, 2 or 4 characters is a major
                        ' account and is deleted directly. A length of 9 ("1101 0001"), 14 or 19
                        ' runs the matching sp_CdxSub procedure. The level's label text becomes
                        ' strMsg, and Verifica_Cdx then decides bolBorrar.
                        Case 1, 2, 4
                            bolBorrar = True
                        Case 9
                            strCdx = "EXEC sp_CdxSub1 " + PreparaStr(strCtaContab)
                            Call Leer_Cdx()
                            strMsg = lblSub1.Text
                            Call Verifica_Cdx()
                        Case 14
                            strCdx = "EXEC sp_CdxSub2 " + PreparaStr(strCtaContab)
                            Call Leer_Cdx()
                            strMsg = lblSub2.Text
                            Call Verifica_Cdx()
                        Case 19
                            strCdx = "EXEC sp_CdxSub3 " + PreparaStr(strCtaContab)
                            Call Leer_Cdx()
                            strMsg = lblSub3.Text
                            Call Verifica_Cdx()
                    End Select
                    If bolBorrar = True Then
                        Call Proceso_borrar()
                    End If
                Else
                    MessageBox.Show("No se permite la baja de esta cuenta contable " & Chr(13) & strCtaContab & " " & lblDesc.Text & Chr(13) & "Tiene subcuentas. ", "Baja no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
                ' The form is reset and key entry reopened whatever the outcome of the delete.
                Call Inicializar_camposTxt()
                Call ActivarInactivar_campos(False)
                Call Activar_Cuenta(True)
                txtCc1.Focus()

            Case 17 'Alta centros de costos
                With New frmCnt_AltaCenCosto
                    .ShowDialog()
                    .Dispose()
                End With
                ' Reloads the grid so that cost centers created in the dialog appear.
                Call Exhibe_grid()
                txtPreMes.Focus()

            Case 19 'Asignación de centros de costos
                ' modCta and modDes pass the current account and its description to the assignment
                ' dialog. The grid and Exhibir_VecCC are refreshed afterwards to show the new
                ' assignment.
                modCta = strCtaContab
                modDes = lblDesc.Text
                With New frmCnt_AsignarCec
                    .ShowDialog()
                    .Dispose()
                End With
                Call Exhibe_grid()
                Call Exhibir_VecCC()
                txtPreMes.Focus()

            Case 21 'Filtros
                Call Inicializa_Filtros()
                txtPreMes.Focus()

            Case 24
                Respuesta = MessageBox.Show("Este proceso borra los presupuestos ingresados" & Chr(13) & "de todos los meses y anual." & Chr(13) & Chr(13) & "Confirmar...", "Borrar presupuestos...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                ' MessageBox returns a DialogResult, and comparing it with MsgBoxResult.Yes works
                ' because both enumerations give Yes the value 6.
                If Respuesta = MsgBoxResult.Yes Then
                    Call Borrar_Presupuestos()
                    Beep()
                    MessageBox.Show("Presupuestos mensuales y anual borrados...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                txtPreMes.Focus()

            ' Imports annual budgets from a fixed CSV path and writes rejected lines to a separate
            ' error file.
            Case 26 'Captura el presupuesto anual de un archivo csv
                Respuesta = MessageBox.Show("Este proceso leer el archivo \SierraDocs\PresupuestoAnual.csv" & Chr(13) & "y registra el presupuesto anual para cada cuenta contable." & Chr(13) & "Nota: No se registra el presupuesto si la cuenta contable no existe." & Chr(13) & Chr(13) & "Confirmar...", "Leer presupuesto anual...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If Respuesta = MsgBoxResult.Yes Then
                    intK = 0
                    intT = 0

                    strTxt = "c:\SierraDocs\PresupuestoAnual.csv"
                    strTxt2 = "c:\SierraDocs\ErrorPresupAnual.txt"
                    Try
                        ' Deletes the previous error file so that only this run's errors are
                        ' shown. If the file does not exist, the exception is ignored.
                        Kill(strTxt2)
                    Catch ex As Exception
                    End Try
                    Call Leer_Presupuesto()

                    ' The error file is opened only when intT ends above intK, as Leer_Presupuesto
                    ' leaves these counters.
                    If intT - intK > 0 Then
                        Try
                            proProc = New Process
                            proProc.StartInfo.FileName = strPF + strDirUti + "\notepad.exe"
                            proProc.StartInfo.Arguments = strTxt2
                            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                            proProc.Start()
                            ' WaitForExit blocks this form until the user closes Notepad.
                            proProc.WaitForExit()
                            proProc.Close()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString)
                        End Try
                    End If
                End If
                txtPreMes.Focus()
        End Select
    End Sub
#End Region
#Region "Presup Mes"
    Private Sub txtPreMes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreMes.KeyDown
        ' Enter or Down commits the value and moves on. The cycle runs monthly budget, monthly
        ' additive, annual budget, annual additive and back to the monthly budget.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Proceso_PreMes()
            txtAdiMes.Focus()
        End If
    End Sub

    Private Sub Proceso_PreMes()
        Try
            ' With Option Strict Off, the text is converted implicitly to a decimal using the
            ' current culture. Empty or non-numeric text throws, and Nothing then gives 0, which
            ' is shown as "0.00".
            decPreMes = txtPreMes.Text
        Catch ex As Exception
            decPreMes = Nothing
        End Try

        ' Reformats the value with grouping and two decimals, for example 1234.5 becomes
        ' "1,234.50", before the remaining amount is recalculated.
        txtPreMes.Text = Format(decPreMes, "#,##0.00")

        Call Calcular_PorEjercerMes()
    End Sub

    Private Sub txtPreMes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPreMes.KeyPress
        ' Enter, Tab and Escape are swallowed here because navigation is handled in KeyDown and
        ' KeyUp.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Return
        End If
        ' Allows only digits, control keys and the period. The minus sign is excluded, so the
        ' budget cannot be typed as negative, while the additive fields below do accept it.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPreMes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreMes.KeyUp
        ' Up or Escape in the first budget field cancels the capture and sends the user back to
        ' the first key segment.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Call Proceso_cancelar()
            txtCc1.Focus()
        End If
    End Sub
#End Region
#Region "Aditiva mes"
    Private Sub txtAdiMes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdiMes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Proceso_AdiMes()
            txtPreAnu.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Works like Proceso_PreMes, then colors the field to match the sign. For example, "-500"
    ''' becomes "-500.00" in red.
    ''' </summary>
    Private Sub Proceso_AdiMes()
        Try
            decAdiMes = txtAdiMes.Text
        Catch ex As Exception
            decAdiMes = Nothing
        End Try

        txtAdiMes.Text = Format(decAdiMes, "#,##0.00")

        Call Calcular_PorEjercerMes()
        Call Asignar_ColorAdiMes()
    End Sub

    Private Sub Asignar_ColorAdiMes()
        If decAdiMes < 0 Then
            txtAdiMes.ForeColor = Color.Red
        Else
            txtAdiMes.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtAdiMes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdiMes.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Return
        End If
        ' Character 45, the minus sign, is also allowed because an additive amount can reduce the
        ' budget.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape returns to the monthly budget field, not to the previous field.
    ''' </summary>
    Private Sub txtAdiMes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdiMes.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPreMes.Focus()
        End If
    End Sub
#End Region
#Region "Presup anual"
    Private Sub txtPreAnu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreAnu.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Proceso_PreAnu()
            txtAdiAnu.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Parses and formats the annual budget as the monthly one is handled, but updates the annual
    ''' remaining amount instead.
    ''' </summary>
    Private Sub Proceso_PreAnu()
        Try
            decPreAnu = txtPreAnu.Text
        Catch ex As Exception
            decPreAnu = Nothing
        End Try

        txtPreAnu.Text = Format(decPreAnu, "#,##0.00")

        Call Calcular_PorEjercerAnu()
    End Sub

    Private Sub txtPreAnu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPreAnu.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPreAnu_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreAnu.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPreMes.Focus()
        End If
    End Sub
#End Region
#Region "Aditiva anual"
    Private Sub txtAdiAnu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdiAnu.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Proceso_AdiAnu()
            txtPreMes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Parses and formats the annual additive, recalculates the annual remaining amount and colors
    ''' a negative value red.
    ''' </summary>
    Private Sub Proceso_AdiAnu()
        Try
            decAdiAnu = txtAdiAnu.Text
        Catch ex As Exception
            decAdiAnu = Nothing
        End Try

        txtAdiAnu.Text = Format(decAdiAnu, "#,##0.00")

        Call Calcular_PorEjercerAnu()
        Call Asignar_ColorAdiAnu()
    End Sub

    Private Sub Asignar_ColorAdiAnu()
        If decAdiAnu < 0 Then
            txtAdiAnu.ForeColor = Color.Red
        Else
            txtAdiAnu.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtAdiAnu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdiAnu.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then
        Else
            e.Handled = True
        End If
    End Sub
#End Region
#Region "grid centros de costos"
    Private Sub grdCen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCen.Click
        ' CurrentRowIndex is -1 when the grid has no current row. Otherwise, the whole row is
        ' selected.
        If grdCen.CurrentRowIndex = -1 Then Exit Sub
        grdCen.Select(grdCen.CurrentRowIndex)
    End Sub

    Private Sub grdCen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCen.DoubleClick
        If grdCen.CurrentRowIndex = -1 Then Exit Sub
        ' Takes the cost center key from the davCec row at the grid's current index, so the grid
        ' and the view must list rows in the same order.
        strCC = (davCec.Item(grdCen.CurrentRowIndex).Item("CntCec_Clave")).ToString.Trim
        ' Toggles the checkbox for that key only when Val of the key is at most intMax. For
        ' example, key "012" gives Val 12. Keys above intMax are ignored.
        If Val(strCC) <= intMax Then
            If ctrlCC(strCC).Checked = True Then
                ctrlCC(strCC).Checked = False
            Else
                ctrlCC(strCC).Checked = True
            End If
        End If
    End Sub
#End Region
#Region "Consulta de cuentas"
    ''' <summary>
    ''' Does the same lookup as toolbar button 2, but only fills the segments and leaves validation
    ''' to their TextChanged handlers.
    ''' </summary>
    Private Sub cmnuConCatCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuConCatCta.Click
        With New frmCnt_ConsultaCuentas
            .ShowDialog()
            .Dispose()
        End With
        If modClaveCnt = "" Then
            txtCc1.Focus()
        Else
            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            txtCc3.Text = Mid(modClaveCnt, 11, 4)
            txtCc4.Text = Mid(modClaveCnt, 16, 4)
        End If
    End Sub
#End Region
#Region "Cuenta de mayor"
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        ' Acts only when the field reaches its MaxLength, so partial typing triggers no lookup.
        If Len(txtCc1.Text) <> txtCc1.MaxLength Then Exit Sub
        strCtaContab = txtCc1.Text
        strNomCta = "EXEC sp_NomMayor " + PreparaStr(strCtaContab)
        Call Leer_NomCta()
        ' Leer_NomCta leaves strCtaM123 as Nothing when the procedure finds no account. A found
        ' account moves focus to the next segment automatically.
        If strCtaM123 <> Nothing Then
            lblMayor.Text = strCtaM123.Trim
            txtCc2.Focus()
        Else
            MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtCc1.SelectAll()
            txtCc1.Focus()
        End If
    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter moves on only when the segment has all 4 digits. Otherwise, focus stays put.
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
#End Region
#Region "Cuenta de subcuenta"
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) <> txtCc2.MaxLength Then Exit Sub
        ' Builds the two-segment key with single spaces, such as "1101 0001". This is the same
        ' layout the lookup dialog returns.
        strCtaContab = txtCc1.Text & " " & txtCc2.Text
        strNomCta = "EXEC sp_NomSub " + PreparaStr(strCtaContab)
        Call Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblSub1.Text = strCtaM123.Trim
            '---------------------------------------------------
            'Exhibir presupuesto aditiva
            '---------------------------------------------------
            Call Exhibir_Aditiva()
            txtCc3.Focus()
        Else
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ' Clearing the text fires TextChanged again, but the length check exits at once.
            txtCc2.Text = ""
            txtCc2.SelectAll()
            txtCc2.Focus()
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
                ' An empty second segment means a major account, which cannot take budgets. Its
                ' description is read only for the warning.
                Case 0
                    strCtaContab = txtCc1.Text
                    Call Leer_CtaContab()
                    lblDesc.Text = strDesc
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & "La cuenta " & txtCc1.Text & " " & strDesc & Chr(13) & "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    txtCc2.Focus()
                Case 1, 2, 3
                    ' Left-pads a short entry with zeros, so "7" becomes "0007". Reaching full
                    ' length fires the TextChanged lookup.
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case txtCc2.MaxLength
                    txtCc3.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        ' Comparing Len with Nothing is a comparison with 0, so focus is sent back while the first
        ' segment is empty.
        If Len(txtCc1.Text) = Nothing Then
            txtCc1.Focus()
        End If
    End Sub
#End Region
#Region "Cuenta de subsubcuenta"
    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(txtCc3.Text) <> txtCc3.MaxLength Then Exit Sub
        ' Three-segment key, such as "1101 0001 0002", is looked up with sp_NomSubSub.
        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
        strNomCta = "EXEC sp_NomSubSub " + PreparaStr(strCtaContab)
        Call Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblSub2.Text = strCtaM123.Trim
            txtCc4.Focus()
        Else
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtCc3.Text = ""
            txtCc3.SelectAll()
            txtCc3.Focus()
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
                ' An empty third segment means the two-segment account is the target. Verifica_Cc
                ' sets bolExisteNivInf and bolExisteCnt, and capture opens only for an existing
                ' account with no lower levels.
                Case 0
                    Call Verifica_Cc()
                    If bolExisteNivInf = False Then
                        If bolExisteCnt = True Then
                            Call ActivarInactivar_campos(True)
                            Exhibir_Aditiva()
                            txtPreMes.Focus()
                        Else
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                            Call Activar_Cuenta(True)
                            Call ActivarInactivar_campos(False)
                            txtCc2.Text = ""
                            txtCc2.Focus()
                        End If
                    Else
                        ' Accounts that have subaccounts are rejected, because budgets are
                        ' captured only at the last level.
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & lblDesc.Text & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        Call Activar_Cuenta(True)
                        txtCc3.Focus()
                    End If
                Case 1, 2, 3
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        ' Keeps the segments filled in order. If the second segment is empty, focus goes to the
        ' first segment when that is empty, or to the second otherwise. A first segment that is
        ' not exactly 4 long causes the second to be cleared and refocused.
        If Len(txtCc2.Text) = Nothing Then
            If Len(txtCc1.Text) = Nothing Then
                txtCc1.Focus()
            ElseIf Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
            End If
        ElseIf Len(txtCc1.Text) = 4 Then
            txtCc3.Focus()
        Else
            txtCc2.Text = ""
            txtCc2.Focus()
        End If
    End Sub
#End Region
#Region "Cuenta de subsubsubcuenta"
    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If Len(txtCc4.Text) <> txtCc4.MaxLength Then Exit Sub
        ' Builds the full 19-character key, such as "1101 0001 0002 0003". The found name fills
        ' both the level label and the account description.
        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
        strNomCta = "EXEC sp_NomSubSubSub " + PreparaStr(strCtaContab)
        Call Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblSub3.Text = strCtaM123.Trim
            lblDesc.Text = strCtaM123.Trim
            '---------------------------------------------------
            'Recupera centros de costos
            '---------------------------------------------------
            Call Verifica_Cc()

            '---------------------------------------------------
            'Exhibir presupuesto aditiva
            '---------------------------------------------------
            Call Exhibir_Aditiva()

            '---------------------------------------------------
            'Exhibir presupuesto por ejercer
            '---------------------------------------------------
            Call Calcular_Saldo()

            '---------------------------------------------------
            'Activar campos para captura de presupuesto
            '---------------------------------------------------
            Call ActivarInactivar_campos(True)
            txtPreMes.Focus()
        Else
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ' Clears the segment and keeps capture disabled, so that no budget is entered for an
            ' unknown account.
            txtCc4.Text = ""
            txtCc4.SelectAll()
            Call ActivarInactivar_campos(False)
            txtCc4.Focus()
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
                ' An empty fourth segment makes the three-segment account the target, and it is
                ' validated exactly as in txtCc3's empty case.
                Case 0
                    Call Verifica_Cc()
                    If bolExisteNivInf = False Then
                        If bolExisteCnt = True Then
                            Call ActivarInactivar_campos(True)
                            Exhibir_Aditiva()
                            txtPreMes.Focus()
                        Else
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                            Call Activar_Cuenta(True)
                            Call ActivarInactivar_campos(False)
                            txtCc4.Text = ""
                            txtCc4.Focus()
                        End If
                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & lblDesc.Text & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        Call Activar_Cuenta(True)
                        txtCc4.Focus()
                    End If
                Case 1, 2, 3
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                ' A full segment reloads the cost centers and additive amounts before focus moves
                ' to the monthly budget.
                Case txtCc4.MaxLength
                    '---------------------------------------------------
                    'Recupera centros de costos
                    '---------------------------------------------------
                    Call Verifica_Cc()

                    '---------------------------------------------------
                    'Exhibir presupuesto aditiva
                    '---------------------------------------------------
                    Call Exhibir_Aditiva()

                    txtPreMes.Focus()
            End Select
        End If
    End Sub
#End Region
End Class
End Namespace
