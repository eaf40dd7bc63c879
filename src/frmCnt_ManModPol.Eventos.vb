' Handles the events of a form that reopens a saved accounting entry (póliza) so its lines can be
' changed, then saved again or saved and printed. On load the form closes unless the capture month
' in modMesOpe matches the month of dtpFecha and the month is not flagged as audited. Toolbar and
' context-menu handlers open modal lookup dialogs and read the choice back from shared variables
' (modClavePol, modClaveCnt, modClaveConc). They save modMesOpe before a dialog and restore it
' afterwards. The account code is typed in four segments, txtCc1 to txtCc4, and each full segment
' is checked by a stored-procedure name query. The bLoad flag makes the TextChanged and
' ValueChanged handlers do nothing while the form is being initialised.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices
Namespace TeldeLio
Partial Public Class frmCnt_ManModPol
    Inherits System.Windows.Forms.Form
#Region " dcls"

#End Region
#Region " Reportes"
#End Region
#Region " Procedimientos generales"
    ''' <summary>
    ''' Order matters here. bLoad is True only while Inicializa_forma and Proceso_inicializar fill
    ''' the controls, so the text and date handlers below skip their lookups during that time. The
    ''' month and audit checks then run before any toolbar button is enabled.
    ''' </summary>
    Private Sub frmCnt_ManModPol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modCtaContab = ""
        strClaveParametros = "0001"
        Msg_Error()
        modFechaPol = "1"
        ' Every TextChanged handler in this form returns at once while this flag is True.
        bLoad = True
        Inicializa_forma()
        Proceso_inicializar()
        bLoad = False

        lblNomMes.Text = modNomMes
        ' Left-pads the month to two digits so it can be compared as text. For example "3" becomes
        ' StrDup(1, "0") & "3" = "03", and "11" gets StrDup(0, "0"), which adds nothing.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim()), "0") & modMesOpe.Trim()
        ' The picker's month is formatted the same way, e.g. March gives "03". On a mismatch the
        ' user is told the current capture month and the form closes.
        If modMesOpe <> Format(dtpFecha.Value.Month, "00") Then
            MessageBox.Show("Mes fuera del período de captura" & Chr(13) & "El mes actual de captura es " & modMesOpe & Chr(13) & "Modifique el período.", "Alta de pólizas no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Exit Sub must follow Close so the rest of Load does not run on a form that is
            ' already closing.
            Close()
            Exit Sub
        End If

        Carga_ParametrosImagenes()
        Timer2.Enabled = True
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        PicLogoF.Image = claExhibeLogo.clase_imgLogo

        ' The audit check below reads modVecAud as it stands after this call.
        Leer_Parametros()

        ' modVecAud holds one character per month, indexed by month number. For month "05", Val
        ' gives 5 and Mid reads the fifth character. A "1" there blocks changes and closes the
        ' form.
        If Mid(modVecAud, Val(modMesOpe), 1) = "1" Then
            MessageBox.Show("Este mes ya fué auditado " & Chr(13) & "No se permite modificar pólizas. ", "No autorizado a modificar", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If
        ' Only the modify button starts the flow. txtTip stays disabled, so the entry type comes
        ' from the selected entry rather than from typing.
        tbaPrincipal.Buttons(2).Enabled = True
        txtTip.Enabled = False
        Autoriza_botones()
        ' Builds the CFD folder paths for the current year. For modCnx 0 or 2, Mid(CurDir(), 1, 2)
        ' keeps the drive part of the working directory (e.g. "C:"). For modCnx 1 the path is a
        ' UNC share on the server named in modNomSvrSql. Any other value leaves both paths
        ' unchanged.
        Select Case modCnx
            Case 0, 2
                strPathCfdCom = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Compras\Cfd\" & modAno
                strPathCfdVta = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Ventas\Cfd\" & modAno
            Case 1
                strPathCfdCom = "\\" & modNomSvrSql & "\c\" & "\SierraDocs\FE\Compras\Cfd\" & modAno
                strPathCfdVta = "\\" & modNomSvrSql & "\c\" & "\SierraDocs\FE\Ventas\Cfd\" & modAno
        End Select

        txtTip.Focus()
    End Sub
    ''' <summary>
    ''' On close the form clears its text fields, stops Timer2, reads the parameters again and
    ''' closes the shared connection cnnBDCnt.
    ''' </summary>
    Private Sub frmCnt_ManModPol_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        Timer2.Enabled = False
        Leer_Parametros()

        cnnBDCnt.Close()
        Me.Close()
    End Sub
#End Region
#Region " Procedimientos de la barra de Botones"
    ''' <summary>
    ''' Branches on the clicked button's position in the Buttons collection. Reordering or inserting
    ''' toolbar buttons changes which case runs.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Modificar póliza
                ' The month is saved before the dialog and restored after it, so the value this
                ' form was opened with still holds afterwards.
                strMesOpeAnt = modMesOpe
                ' mCon is 1 only while the entry browser is open.
                mCon = 1
                Dim frmBrowser As New frmCnt_ConsultaPol
                frmBrowser.ShowDialog()
                frmBrowser.Dispose()
                mCon = 0
                modMesOpe = strMesOpeAnt
                ' No row picked (mSel = 0) or an empty key means nothing was selected, so the form
                ' stays as it was.
                If mSel = 0 Then
                    txtTip.Focus()
                    Exit Sub
                ElseIf modClavePol = "" Then
                    txtTip.Focus()
                    Exit Sub
                Else
                    ' bolUuid is set only on this toolbar path; the context-menu path below leaves
                    ' it unchanged.
                    bolUuid = True
                    lblPol.Text = modClavePol
                    ' The first two characters of the entry key are taken as its type code. txtTip
                    ' is enabled just long enough to receive the text. If the text length equals
                    ' txtTip.MaxLength, its TextChanged handler runs the type lookup and field
                    ' setup at this point, because bLoad is False.
                    ModClaveTipPol = Mid(modClavePol, 1, 2)
                    txtTip.Enabled = True
                    txtTip.Text = ModClaveTipPol.ToUpper
                    txtTip.Enabled = False
                    ' strClavePol must hold the selected key before the three reads below run.
                    strClavePol = modClavePol
                    Exhibe_cdx()
                    Leer_TipPol()
                    Leer_poliza()
                    ' Puts the form in line-editing state: type locked, account segments cleared
                    ' and open, concept closed. The date and button 36 (UUID entry) become
                    ' available.
                    Activar_tipo(False)
                    Activar_cuenta(True)
                    Inicializar_cuenta()
                    Inicializa_Movimiento()
                    Activar_concepto(False)
                    Activar_cancelar(True)
                    dtpFecha.Enabled = True
                    tbaPrincipal.Buttons(36).Enabled = True
                    txtCc1.Focus()
                End If

            ' Index 4 has no action in this form.
            Case 4 ' Alta Tipo póliza
            ' Account catalogue. An empty modClaveCnt after the dialog means nothing was picked;
            ' Exit Try jumps to the cursor reset. Any exception is shown as a message instead of
            ' ending the handler.
            Case 10 ' Catálogo
                Cursor.Current = Cursors.WaitCursor
                Try
                    strMesOpeAnt = modMesOpe
                    Dim frmCatMay As New frmCnt_CatCtaDesMay
                    frmCatMay.ShowDialog()
                    frmCatMay.Dispose()
                    modMesOpe = strMesOpeAnt
                    If modClaveCnt = "" Then
                        txtCc1.Focus()
                        Exit Try
                    End If
                    ' Asigna_txtCC is called before Verifica_Cc, which then sets bolExisteNivInf.
                    ' True means the account has lower levels, so it is rejected and the account
                    ' entry is cleared.
                    Asigna_txtCC()
                    Verifica_Cc()
                    If bolExisteNivInf = False Then
                        Activar_cancelar(False)
                        txtConc.Focus()
                    Else
                        Mensaje_ErrorCuenta()
                        Activar_cuenta(True)
                        Inicializar_cuenta()
                        Inicializa_Movimiento()
                        Activar_concepto(False)
                        Activar_cancelar(True)
                        txtCc1.Focus()
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Cursor.Current = Cursors.Default

            ' Opens the new-account dialog. Nothing is read back from it; focus simply returns to
            ' the first account segment.
            Case 12 ' Alta cuenta
                Cursor.Current = Cursors.WaitCursor
                strMesOpeAnt = modMesOpe
                Dim frmAltaCta As New frmCnt_AltaCtaContab
                frmAltaCta.ShowDialog()
                frmAltaCta.Dispose()
                modMesOpe = strMesOpeAnt
                txtCc1.Focus()
                Cursor.Current = Cursors.Default
            ' Concept lookup. A non-empty modClaveConc is copied to strConc for Leer_Conc. Unlike
            ' the menu version below, this path does not write the key into txtConc.
            Case 18 ' Consulta tipo movimiento
                Cursor.Current = Cursors.WaitCursor
                strMesOpeAnt = modMesOpe
                Dim frmCon As New frmCnt_ConsultaConc
                frmCon.ShowDialog()
                frmCon.Dispose()
                modMesOpe = strMesOpeAnt
                If modClaveConc = "" Then
                    txtConc.Focus()
                Else
                    strConc = modClaveConc
                    Leer_Conc()
                    txtConc.Focus()
                End If
                Cursor.Current = Cursors.Default
            ' Opens the new-concept dialog; nothing is read back afterwards.
            Case 20 ' Alta tipo movimiento (concepto)
                Cursor.Current = Cursors.WaitCursor
                strMesOpeAnt = modMesOpe
                Dim frmAlta As New frmCnt_AltaConc
                frmAlta.ShowDialog()
                frmAlta.Dispose()
                modMesOpe = strMesOpeAnt
                txtConc.Focus()
                Cursor.Current = Cursors.Default
            Case 22 ' limpiar concepto
                txtConc.Text = ""
                txtConc.Focus()

            ' Clears only the account and line fields and keeps the loaded entry, so another line
            ' can be typed.
            Case 24

                Activar_cuenta(True)
                Inicializar_cuenta()
                Inicializa_Movimiento()
                Activar_concepto(False)
                Activar_cancelar(True)
                txtCc1.Focus()

            ' The balance check compares the text of the two total labels, not numbers. Totals
            ' shown as "1,500.00" and "1,500.00" pass; any difference in the displayed strings
            ' blocks saving.
            Case 30 ' Grabar póliza e imprimir
                Cursor.Current = Cursors.WaitCursor
                If lblDebe.Text = lblHaber.Text Then

                    ' Validar_Info runs only when davCdx has rows. If it returns False, nothing is
                    ' saved.
                    If davCdx.Count > 0 Then

                        If Validar_Info() = False Then Exit Sub

                    End If


                    ' Printing comes after saving and before Proceso_inicializar, so the report is
                    ' produced while the entry is still loaded in the form.
                    Grabar_poliza()
                    Imprimir_Poliza()
                    Proceso_inicializar()
                    dtpFecha.Enabled = True
                    txtTip.Focus()
                Else
                    MessageBox.Show("La póliza está descuadrada" & Chr(13) & "Debe cuadrarla para registrarla. ", "Alta no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc1.Focus()
                End If
                Cursor.Current = Cursors.Default
                ' The modify button is enabled again so the next entry can be picked.
                tbaPrincipal.Buttons(2).Enabled = True
            ' Same as index 30 but without printing and without the wait cursor.
            Case 32 ' Grabar póliza
                If lblDebe.Text = lblHaber.Text Then

                    If davCdx.Count > 0 Then

                        If Validar_Info() = False Then Exit Sub

                    End If

                    Grabar_poliza()
                    Proceso_inicializar()
                    dtpFecha.Enabled = True
                    txtTip.Focus()
                Else
                    MessageBox.Show("La póliza está descuadrada" & Chr(13) & "Debe cuadrarla para registrarla. ", "Movimiento no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc1.Focus()
                End If
            Case 34 ' Inicializar
                Proceso_inicializar()
                dtpFecha.Enabled = True
                txtTip.Focus()

            ' UUID entry is allowed only when bolNuevoCdx is False. strTraSat "3" is the same
            ' value that enables txtUuid in the txtTip handler.
            Case 36
                If bolNuevoCdx = False Then
                    strTraSat = "3"
                    txtUuid.Enabled = True
                Else
                    Beep()
                    MessageBox.Show("Debe estar en modo de actualización..." & vbCr & "Seleccionar registro en grid.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Case Else
        End Select
    End Sub
#End Region
#Region " Procedimientos del menú"
    ''' <summary>
    ''' Context-menu form of the entry selection. It has no month save/restore, mCon, mSel or
    ''' bolUuid steps, and no Leer_poliza call, so only the type and the davCdx display are loaded.
    ''' </summary>
    Private Sub cmnuConTipPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConTipPol.Click
        Dim frmBrowser As New frmCnt_ConsultaPol()
        frmBrowser.ShowDialog()
        frmBrowser.Dispose()
        If modClavePol = "" Then
            txtTip.Focus()
            Exit Sub
        Else
            ModClaveTipPol = Mid(modClavePol, 1, 2)
            txtTip.Text = ModClaveTipPol.ToUpper
            strClavePol = modClavePol
            Exhibe_cdx()
            Leer_TipPol()
            Activar_tipo(False)
            Activar_cuenta(True)
            Inicializar_cuenta()
            Inicializa_Movimiento()
            Activar_concepto(False)
            Activar_cancelar(True)
            dtpFecha.Enabled = True
            txtCc1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Context-menu copy of toolbar index 10, without the Try block or the wait cursor.
    ''' </summary>
    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        Dim frmCatMay As New frmCnt_CatCtaDesMay
        frmCatMay.ShowDialog()
        frmCatMay.Dispose()
        If modClaveCnt = "" Then
            txtCc1.Focus()
            Exit Sub
        Else
            Asigna_txtCC()
            Verifica_Cc()
            If bolExisteNivInf = False Then
                Activar_cancelar(False)
                txtConc.Focus()
            Else
                Mensaje_ErrorCuenta()
                Activar_cuenta(True)
                Inicializar_cuenta()
                Inicializa_Movimiento()
                Activar_concepto(False)
                Activar_cancelar(True)
                txtCc1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike toolbar index 18, this version also writes the chosen key into txtConc and selects
    ''' it.
    ''' </summary>
    Private Sub cmnuConConc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConConc.Click
        Dim frmConceptos As New frmCnt_ConsultaConc
        frmConceptos.ShowDialog()
        frmConceptos.Dispose()
        If modClaveConc = "" Then
            txtConc.Focus()
        Else
            strConc = modClaveConc
            Leer_Conc()
            txtConc.Text = strConc
            txtConc.SelectAll()
            txtConc.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Fills txtConcPol, the entry-level concept, from the same dialog, but focus then moves to the
    ''' line concept txtConc.
    ''' </summary>
    Private Sub cmnuConConcPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConConcPol.Click
        Dim frmConceptos As New frmCnt_ConsultaConc
        frmConceptos.ShowDialog()
        frmConceptos.Dispose()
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
#End Region
#Region " Procedimientos de txtTip"
    ''' <summary>
    ''' Runs the type lookup only when the code reaches txtTip.MaxLength characters, so partial
    ''' input triggers nothing.
    ''' </summary>
    Private Sub txtTip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtTip.Text) = txtTip.MaxLength Then
            Leer_TipPol()
            ' bolExisteTipPol reports whether the lookup found the type. strTraSat then decides
            ' which fields in fraCamposSat can be edited and which defaults are forced. In every
            ' branch the exchange rate is Format(1, "###0.00000") = "1.00000".
            If bolExisteTipPol = True Then
                Activar_tipo(False)
                Activar_cuenta(True)
                Activar_cancelar(True)
                fraCamposSat.Enabled = True
                Select Case strTraSat
                    ' "0": origin bank and account plus beneficiary are editable, destination is
                    ' locked, reference is open, method fixed to "02".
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
                        txtRef.Enabled = True
                    ' "1": both origin and destination are editable, reference is closed, method
                    ' fixed to "03".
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
                        txtRef.Enabled = False
                    ' "2": bank fields are locked, beneficiary is editable, method "01" is
                    ' editable.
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
                        txtRef.Enabled = False
                    ' "3": only the RFC and the UUID can be edited; the method is cleared.
                    Case "3"
                        txtOri.Enabled = False
                        txtDes.Enabled = False
                        txtBanOriSat.Enabled = False
                        txtBanDesSat.Enabled = False
                        txtCtaOri.Enabled = False
                        txtCtaDes.Enabled = False
                        txtRfcBenef.Enabled = True
                        txtNomBenef.Enabled = False
                        txtMon.Enabled = False
                        txtMon.Text = "MXN"
                        txtTc.Enabled = False
                        txtTc.Text = Format(1, "###0.00000")
                        txtMetPag.Enabled = False
                        txtMetPag.Text = ""
                        txtUuid.Enabled = True
                        txtRef.Enabled = False
                    ' "4": currency is set to "USD" and the RFC caption becomes "Tax ID". No other
                    ' branch sets that caption back.
                    Case "4"
                        txtOri.Enabled = False
                        txtDes.Enabled = False
                        txtBanOriSat.Enabled = False
                        txtBanDesSat.Enabled = False
                        txtCtaOri.Enabled = False
                        txtCtaDes.Enabled = False
                        txtRfcBenef.Enabled = True
                        lblRfcBenef.Text = "Tax ID"
                        txtNomBenef.Enabled = False
                        txtMon.Enabled = False
                        txtMon.Text = "USD"
                        txtTc.Enabled = False
                        txtTc.Text = Format(1, "###0.00000")
                        txtMetPag.Enabled = False
                        txtMetPag.Text = ""
                        txtUuid.Enabled = False
                        txtRef.Enabled = True
                    ' "5": every field in the group is locked, with "MXN" and an empty method. Any
                    ' other strTraSat value changes no field, but focus still moves to the first
                    ' account segment.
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
                        txtRef.Enabled = False
                End Select
                txtCc1.Focus()
            Else
                ' Unknown type: the code is cleared and typed again. Clearing re-enters this
                ' handler, which does nothing because the length is now zero.
                MessageBox.Show("No existe el tipo de póliza " & txtTip.Text, "Tipo no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtTip.Enabled = True
                txtTip.Text = ""
                txtTip.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down keeps focus in txtTip until the code is complete.
    ''' </summary>
    Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtTip.Text) <> txtTip.MaxLength Then
                txtTip.Focus()
            End If
        End If
    End Sub
#End Region
#Region "Procedimientos de dtpFecha"
    ''' <summary>
    ''' After loading, any date change enables printing.
    ''' </summary>
    Private Sub dtpFecha_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecha.ValueChanged
        If bLoad = True Then Exit Sub
        Activar_imprimir(True)
    End Sub
#End Region
#Region " Procedimientos de txtCuenta"
    ''' <summary>
    ''' The first segment is looked up only when full. "EXEC sp_NomMayor " plus the PreparaStr form
    ''' of the code is stored in strNomCta, and Leer_NomCta is then called.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            If Len(txtCc1.Text) <> 0 Then
                strCtaContab = txtCc1.Text
                strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
                Leer_NomCta()
                ' In VB a String compared with Nothing treats Nothing as "". So an empty
                ' strCtaM123 also counts as "account not found".
                If strCtaM123 <> Nothing Then
                    lblMayor.Text = strCtaM123.Trim
                    txtCc2.Focus()
                Else
                    MessageBox.Show("No existe la cuenta de mayor " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc1.SelectAll()
                    txtCc1.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down moves on only when the segment has four characters; otherwise focus stays
    ''' here.
    ''' </summary>
    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed first, because they are control characters and the next
    ''' test would let them through. After that only digits and control keys such as Backspace are
    ''' accepted.
    ''' </summary>
    Private Sub txtCc1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' "0000" (Val = 0) is never looked up. The code sent joins the segments with a space, e.g.
    ''' txtCc1 "1101" and txtCc2 "0001" give "1101 0001" for sp_NomSub.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            If Val(txtCc2.Text) <> 0 Then
                strCtaContab = txtCc1.Text & " " & txtCc2.Text
                strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
                Leer_NomCta()
                If strCtaM123 <> Nothing Then
                    lblSub1.Text = strCtaM123.Trim
                    txtCc3.Focus()
                Else
                    MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The bad segment is cleared so the next full entry fires this lookup again.
                    txtCc2.Text = ""
                    txtCc2.SelectAll()
                    txtCc2.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Up or Escape moves back one segment.
    ''' </summary>
    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' An empty second segment means only a major account was given, which is rejected after
    ''' showing its description.
    ''' </summary>
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc2.Text)
                Case 0
                    strCtaContab = txtCc1.Text
                    Leer_CtaContab()
                    lblDesc.Text = strDesc
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & _
                                    "La cuenta " & txtCc1.Text & " " & strDesc & _
                                    Chr(13) & "es una cuenta de mayor. ", _
                                    "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc2.Focus()
                ' Lengths 1 to 3 are left-padded to four digits, e.g. "7" becomes "0007". Setting
                ' Text fires the TextChanged lookup above when four equals MaxLength.
                Case 1, 2, 3
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case txtCc2.MaxLength
                    txtCc3.Focus()
            End Select
        End If
    End Sub
    Private Sub txtCc2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' This segment cannot be entered while the first one is empty.
    ''' </summary>
    Private Sub txtCc2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Third segment: same rules as the second. The three segments are sent to sp_NomSubSub, and
    ''' the name goes to lblSub2.
    ''' </summary>
    Private Sub txtCc3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            If Val(txtCc3.Text) <> 0 Then
                strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
                strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
                Leer_NomCta()
                If strCtaM123 <> Nothing Then
                    lblSub2.Text = strCtaM123.Trim
                    txtCc4.Focus()
                Else
                    MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc3.Text = ""
                    txtCc3.SelectAll()
                    txtCc3.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Leaving the third segment empty ends the account at the second level. Verifica_Cc sets
    ''' bolExisteNivInf, and only an account without lower levels lets entry continue to the
    ''' concept.
    ''' </summary>
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc3.Text)
                Case 0
                    Verifica_Cc()
                    If bolExisteNivInf = False Then
                        Activar_cancelar(False)
                        txtConc.Focus()
                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & lblDesc.Text & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Activar_cuenta(True)
                        txtCc3.Focus()
                    End If
                ' Same zero-padding as the second segment, e.g. "12" becomes "0012".
                Case 1, 2, 3
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        End If
    End Sub
    Private Sub txtCc3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Makes sure earlier segments are filled. With txtCc2 empty, focus goes to txtCc1 if that is
    ''' empty, otherwise to txtCc2, which is cleared first unless txtCc1 has four characters. With
    ''' txtCc2 filled, focus stays here only when txtCc1 has four characters; otherwise txtCc2 is
    ''' cleared and focused.
    ''' </summary>
    Private Sub txtCc3_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            Else

                If Len(txtCc1.Text) = 4 Then
                    txtCc2.Focus()
                Else
                    txtCc2.Text = ""
                    txtCc2.Focus()
                End If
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
    ''' <summary>
    ''' Fourth and last segment. A match puts the account name in lblDesc, runs Verifica_Cc, closes
    ''' the cancel action and moves to the concept.
    ''' </summary>
    Private Sub txtCc4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtCc4.Text) = txtCc4.MaxLength Then
            If Val(txtCc4.Text) <> 0 Then
                strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
                strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
                Leer_NomCta()
                If strCtaM123 <> Nothing Then
                    lblDesc.Text = strCtaM123.Trim
                    Verifica_Cc()
                    Activar_cancelar(False)
                    txtConc.Focus()
                Else
                    MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc4.Text = ""
                    txtCc4.SelectAll()
                    txtCc4.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Up or Escape returns to the third segment.
    ''' </summary>
    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If
    End Sub
#End Region
End Class
End Namespace
