' Runs the journal-entry form: startup checks, the toolbar, and saving and printing. Load refuses
' entry when the date's month is not the open month (modMesOpe) or that month is flagged as
' audited. Otherwise it sets up controls, connections and CFD folders, and when mMet is 2 it
' builds, records and prints a "PV" entry before closing itself. The toolbar dispatches on button
' position: most buttons open a modal lookup or maintenance dialog, saving modMesOpe before the
' dialog and restoring it after. Saving and printing both check that lblDebe equals lblHaber and
' check the day flag in modVecDia for "PV" entries, then call Grabar_poliza, optionally the Diot
' dialogs, and Proceso_inicializar to reset for the next entry.
#Region "Imports..."
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Data
Imports System.Math
Imports System.Management
Imports System.Drawing
Imports CrystalDecisions.Windows
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports dllActualizaBDCnt
Imports dllActualizaBDOpe
Imports dllActualizaSsDat
Imports dllActualizaSsKey
#End Region

Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the startup checks before any data controls are loaded, so a rejected month or an
    ''' audited month closes the form with nothing else prepared.
    ''' </summary>
    Private Sub frmCnt_Poliza_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On a 64-bit process architecture the 32-bit Program Files folder is used, and the plain
        ' Program Files folder otherwise; the result is kept in strPf.
        strPf = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPf = "AMD64" Then
            strPf = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        modCtaContab = ""
        ' Msg_Error, Inicializa_forma and Proceso_inicializar run here, before the month check
        ' below, so that check sees the initialised dtpFecha and modMesOpe.
        strClaveParametros = "0001"
        Msg_Error()
        Inicializa_forma()
        Proceso_inicializar()
        ' Pads the open month to two characters so it can be compared with the date's month
        ' formatted as "00". For example, "3" becomes "03", and "11" gets no padding.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
        ' The empty Case means the date's month matches the open month. Any other month shows the
        ' error, closes the form and leaves this handler, so the statements below do not run.
        Select Case modMesOpe
            Case Format(dtpFecha.Value.Month, "00")
            Case Else
                MessageBox.Show("Mes fuera del período de captura" + Chr(13) + "El mes actual de captura es " + modMesOpe + Chr(13) + "Modifique el período.", "Alta de pólizas no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
        End Select

        ' Loads image parameters, starts Timer2, and shows the same logo image in both PicLogo and
        ' PicLogoF.
        Carga_ParametrosImagenes()
        Me.Timer2.Enabled = True
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo
        PicLogoF.Image = claExhibeLogo.clase_imgLogo
        ' The check box mirrors modExhPol ("1" means checked) and is disabled again afterwards, so
        ' the user sees the setting but cannot change it here.
        chkPoliza.Enabled = True
        If modExhPol = "1" Then
            chkPoliza.Checked = True
        Else
            chkPoliza.Checked = False
        End If
        chkPoliza.Enabled = False
        Leer_Parametros()

        ' modVecAud holds one character per month, indexed by the month's numeric value; "03"
        ' reads character 3. A "1" stops entry and closes the form, and all other setup is inside
        ' the Else.
        If Mid(modVecAud, Val(modMesOpe), 1) = "1" Then
            MessageBox.Show("Este mes ya fué auditado " & Chr(13) & "No se permite el alta de pólizas. ", "Alta de pólizas no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            Carga_controles()
            Autoriza_Opciones()
            ' Toolbar button 32 is the balancing-line button handled in tbaPrincipal_ButtonClick;
            ' it starts disabled.
            tbaPrincipal.Buttons(32).Enabled = False
            Habilita_Polizas_Operacion()
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
            lblMes.Text = modMesOpe
            Autoriza_botones()
            ' Character 10 of modVecCnt decides whether the combo is filled, and character 36 of
            ' modOpciones decides below whether the period frame is shown.
            If Mid(modVecCnt, 10, 1) = "1" Then Carga_ComboCnt()
            Conexion_a_Ope()
            Conexion_a_Act()
            bolImpPol = False
            If Mid(modOpciones, 36, 1) = "1" Then
                fraPeriodo.Visible = True
            Else
                fraPeriodo.Visible = False
            End If
            ' Selects the period combo entry for the open month; the list is zero-based, so "03"
            ' selects index 2. intMesX later records the same index.
            cmbPer.SelectedIndex = Val(modMesOpe - 1)
            ' For modCnx 0 or 2 the CFD folders are on the current drive, taking the first two
            ' characters of CurDir, such as "C:". For modCnx 1 they are a UNC path under the SQL
            ' server name. Both paths end in the year folder modAno.
            Select Case modCnx
                Case 0, 2
                    strPathCfdCom = Mid(CurDir, 1, 2) & "\SierraDocs\FE\Compras\Cfd\" & modAno
                    strPathCfdVta = Mid(CurDir, 1, 2) & "\SierraDocs\FE\Ventas\Cfd\" & modAno
                Case 1
                    strPathCfdCom = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Compras\Cfd\" & modAno
                    strPathCfdVta = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Ventas\Cfd\" & modAno
            End Select

            Verificar_CarpetaFE()
            bolRegCdx = False
            intMesX = cmbPer.SelectedIndex
            txtTip.Focus()

            ' When mMet is 2 the form fills a "PV" entry without user input. The date may run from
            ' January 1 of the year before modAno to today's month and day in modAno, and it
            ' starts at yesterday.
            Select Case mMet
                Case 2
                    txtTip.Text = "PV"
                    txtUuid.Text = mUuid
                    Me.dtpFecha.MinDate = New Date(modAno - 1, 1, 1)
                    Me.dtpFecha.MaxDate = New Date(modAno, Today.Month, Today.Day)
                    Me.dtpFecha.Value = Today.AddDays(-1)
                    modFecha = dtpFecha
                    Me.txtRfcBenef.Text = mMetRfc
                    Me.txtNomBenef.Text = modNombreEmpresa

                    Proceso_ExhibirPolizaProt()

                    If txtTip.Text = "PV" Then
                        Inicializar_Imp()
                        ' Character 26 of modVecCnt chooses which interface dialog builds the
                        ' entry; each dialog is shown minimised and modally, then disposed.
                        If Mid(modVecCnt, 26, 1) = "1" Then
                            Dim claPol As New frmCnt_IntVtaPolProPdv
                            claPol.WindowState = FormWindowState.Minimized
                            claPol.ShowDialog()
                            claPol.Dispose()
                            ' If the first dialog reports a transfer error, the form is reset for
                            ' manual entry and left open, because Exit Sub skips Me.Close below.
                            If mbolErrTransf = True Then
                                Proceso_inicializar()
                                txtUuid.Enabled = False
                                lblRfcBenef.Text = "Rfc del beneficiario"
                                dtpFecha.Enabled = True
                                txtTip.Focus()
                                Exit Sub
                            End If

                        Else
                            Dim ClaPol As New frmCnt_IntVtaPolPro
                            ClaPol.WindowState = FormWindowState.Minimized
                            ClaPol.ShowDialog()
                            ClaPol.Dispose()

                        End If

                        ' Proceso_CargarInterfase and Calcula_total bring the dialog's result into
                        ' the form and its totals. Resetting the date is wrapped so that a value
                        ' outside the picker's range does not stop the process.
                        Proceso_CargarInterfase()
                        Calcula_total()
                        Try
                            Me.dtpFecha.Value = Today.AddDays(-1)
                            modFecha = dtpFecha
                        Catch ex As Exception
                        End Try

                    End If

                    If txtTip.Text = "PV" Then
                        ' Maps a date to a day position in modVecDia, with 31 slots per month. For
                        ' example, March 5 gives 31 * 2 + 5 = 67.
                        intVec = 31 * (dtpFecha.Value.Month - 1) + dtpFecha.Value.Day
                        Select Case mMet
                            Case 0
                                If Mid(modVecDia, intVec, 1) = "1" Then
                                    intMensaje = 1
                                    Exhibe_mensaje()
                                    If Respuesta = MsgBoxResult.Yes Then
                                        Grabar_strVec()
                                        Proceso_ImprimirPoliza()
                                    Else
                                        Proceso_inicializar()
                                        dtpFecha.Enabled = True
                                        txtTip.Focus()
                                    End If
                                Else
                                    Grabar_strVec()
                                    Proceso_ImprimirPoliza()
                                End If

                            ' lblMes takes the month of modFecha and is padded to two digits, so
                            ' July gives "07". Grabar_strVec and printing then run without asking.
                            Case 2
                                Try
                                    lblMes.Text = modFecha.Value.Date.Month.ToString.Trim
                                Catch ex As Exception
                                End Try
                                lblMes.Text = StrDup(2 - Len(lblMes.Text), "0") + lblMes.Text
                                Grabar_strVec()
                                Proceso_ImprimirPoliza()
                            Case 1
                        End Select
                    Else
                        Proceso_ImprimirPoliza()
                    End If
                    ' The automatic run ends by closing the form, whichever branch above recorded
                    ' or printed the entry.
                    Me.Close()
            End Select

        End If

    End Sub

    ''' <summary>
    ''' When the form closes it clears the text fields, re-reads parameters, stops Timer2 and closes
    ''' the cnnBDCnt connection.
    ''' </summary>
    Private Sub frmCnt_Poliza_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        Leer_Parametros()
        Timer2.Enabled = False
        cnnBDCnt.Close()
        Me.Close()

    End Sub


#Region "Botones"
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Dispatches on the clicked button's position in the toolbar's Buttons collection, so
        ' reordering the buttons changes which branch runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Resets the form for a new entry and disables the UUID field again.
            Case 2 'Botón nuevo
                Proceso_inicializar()
                txtUuid.Enabled = False
                lblRfcBenef.Text = "Rfc del beneficiario"
                dtpFecha.Enabled = True
                txtTip.Focus()

            Case 4 ' Botón Busca Tipo Pol
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' modMesOpe is saved before the dialog and restored after it, so whatever the
                ' dialog leaves there does not change this form's open month. The same pattern
                ' wraps most dialogs below.
                strMesOpeAnt = modMesOpe
                Dim ClaTipPol As New frmCnt_ConsultaTipPol
                ClaTipPol.ShowDialog()
                ClaTipPol.Dispose()
                modMesOpe = strMesOpeAnt
                ' An empty ModClaveTipPol means nothing was chosen, and focus returns to the type
                ' field.
                If ModClaveTipPol = "" Then
                    txtTip.Focus()
                Else
                    txtTip.Text = ModClaveTipPol

                    ' Type "PA" is accepted only when the open month is "01"; otherwise the type
                    ' is cleared and nothing else happens.
                    If modMesOpe <> "01" Then
                        If txtTip.Text = "PA" Then
                            txtTip.Text = ""
                            Exit Sub
                        End If
                    End If

                    ' When bolImpPol is False, type "CH" also needs character 21 of modVecCnt to
                    ' be "1".
                    If bolImpPol = False Then
                        If txtTip.Text = "CH" Then
                            If Mid(modVecCnt, 21, 1) <> "1" Then
                                txtTip.Text = ""
                                txtTip.Focus()
                                Exit Sub
                            End If
                        End If

                    End If

                    ' After a valid type is read, type entry is locked and account entry is
                    ' opened, so each entry is keyed type first, then account.
                    Leer_TipPol()
                    Activar_tipo(False)
                    Activar_cuenta(True)
                    Activar_cancelar(True)
                    txtCc1.Focus()
                End If
                Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 6 ' Botón Alta Tipo Pol
                strMesOpeAnt = modMesOpe
                Dim AltaTipo As New frmCnt_AltaTipo
                AltaTipo.ShowDialog()
                AltaTipo.Dispose()
                modMesOpe = strMesOpeAnt
                txtTip.Focus()

            Case 8 'Botón buscar cuentas CC
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Try
                    strMesOpeAnt = modMesOpe
                    Dim claCtaDes As New frmCnt_CatCtaDesMay
                    claCtaDes.ShowDialog()
                    claCtaDes.Dispose()
                    modMesOpe = strMesOpeAnt
                    ' Exit Try skips the account checks but still reaches the cursor reset after
                    ' the Try block. Any exception raised by the dialog or the checks is ignored.
                    If modClaveCnt = "" Then
                        txtCc1.Focus()
                        Exit Try
                    End If
                    Asigna_txtCC()
                    Verifica_Cc()

                    ' bolExisteNivInf set by Verifica_Cc rejects the chosen account: the line is
                    ' reset and focus stays on the account. Otherwise the user moves on to the
                    ' line's concept.
                    If bolExisteNivInf Then
                        Mensaje_ErrorCuenta()
                        Activar_cuenta(True)
                        Inicializar_cuenta()
                        Inicializa_Movimiento()
                        Activar_concepto(False)
                        Activar_cancelar(True)
                        txtCc1.Focus()
                    Else
                        Activar_cancelar(False)
                        txtConcPol.Focus()
                    End If

                Catch ex As Exception

                End Try

                Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 10 'Botón dar de alta cta contable
                strMesOpeAnt = modMesOpe
                Dim AltaCta As New frmCnt_AltaCtaContab
                AltaCta.ShowDialog()
                AltaCta.Dispose()
                modMesOpe = strMesOpeAnt
                txtCc1.Focus()

            Case 12 'Botón buscar conceptos
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                strMesOpeAnt = modMesOpe
                Dim claConc As New frmCnt_ConsultaConc
                claConc.ShowDialog()
                claConc.Dispose()
                modMesOpe = strMesOpeAnt
                If modClaveConc = "" Then
                    txtConc.Focus()
                Else
                    ' The chosen key is copied to strConc before Leer_Conc runs, and the text box
                    ' then shows strConc, selected for overwriting.
                    strConc = modClaveConc
                    Leer_Conc()
                    txtConc.Text = strConc
                    txtConc.SelectAll()
                    txtConc.Focus()
                End If
                Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 14 'Botón dar de alta concepto
                strMesOpeAnt = modMesOpe
                Dim AltaConc As New frmCnt_AltaConc
                AltaConc.ShowDialog()
                AltaConc.Dispose()
                modMesOpe = strMesOpeAnt
                txtConc.Focus()

            Case 22 'Botón para grabar póliza
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Saving runs through Proceso_GrabarPoliza_Boton, which adds a zero-total check
                ' and shows the unbalanced message only when mMet is 0.
                Proceso_GrabarPoliza_Boton()
                Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 24 'Botón para grabar e imprimir póliza
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Validar_InfoPol runs only when the entry has rows; returning False abandons the
                ' save.
                If davCdx.Count > 0 Then
                    If Validar_InfoPol() = False Then Exit Sub
                End If

                ' Balance is judged by comparing the formatted total labels as text, so both
                ' totals must show the same string.
                If lblDebe.Text = lblHaber.Text Then
                    If txtTip.Text = "PV" Then
                        ' Same day-position check as in Load. A set flag asks for confirmation,
                        ' and declining resets the form without saving. Grabar_strVec runs before
                        ' the entry is recorded.
                        intVec = 31 * (dtpFecha.Value.Month - 1) + dtpFecha.Value.Day
                        If Mid(modVecDia, intVec, 1) = "1" Then
                            intMensaje = 1
                            Exhibe_mensaje()
                            If Respuesta = MsgBoxResult.Yes Then
                                Grabar_strVec()
                                Proceso_ImprimirPoliza()
                            Else
                                Proceso_inicializar()
                                dtpFecha.Enabled = True
                                txtTip.Focus()
                            End If
                        Else
                            Grabar_strVec()
                            Proceso_ImprimirPoliza()
                        End If
                    Else
                        Proceso_ImprimirPoliza()
                    End If
                Else
                    MessageBox.Show("La póliza está descuadrada" & Chr(13) & "Debe cuadrarla para registrarla. ", "Alta no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' After the message the grid's first row is selected, if there is a current
                    ' row, and focus goes back to the account field.
                    If grdCdx.CurrentRowIndex <> -1 Then
                        grdCdx.CurrentRowIndex = 0
                        grdCdx.Select(0)
                    End If
                    txtCc1.Focus()
                End If
                Cursor.Current = System.Windows.Forms.Cursors.Default

            ' Discards the line being keyed and resets the account and concept inputs. strTraSat
            ' decides which extra fields are cleared and how the RFC label reads.
            Case 26 'Botón para cancelar partida
                Activar_cuenta(True)
                Inicializar_cuenta()
                Inicializa_Movimiento()
                Activar_concepto(False)
                Activar_cancelar(True)
                Select Case strTraSat
                    Case "3"
                        Me.lblRfcBenef.Text = "Rfc del beneficiario"
                        Me.txtRef.Text = ""
                        Me.txtRef.Enabled = False
                        Me.txtRfcBenef.Text = ""
                        Me.txtRfcBenef.Enabled = False
                        Me.txtUuid.Text = ""
                        Me.txtUuid.Enabled = False

                    ' For strTraSat "4" the RFC label becomes "Tax ID", and the reference and RFC
                    ' fields are cleared and disabled.
                    Case "4"
                        Me.lblRfcBenef.Text = "Tax ID"
                        Me.txtRef.Text = ""
                        Me.txtRef.Enabled = False
                        Me.txtRfcBenef.Text = ""
                        Me.txtRfcBenef.Enabled = False

                    Case Else
                        Me.lblRfcBenef.Text = "Rfc del beneficiario"
                End Select
                ' The UUID field ends up disabled in every case; button 56 is what enables it.
                Me.txtUuid.Enabled = False
                txtCc1.Focus()

            Case 32 'Ajuste
                ' Looks up the adjustment account's name through the stored procedure; Leer_NomCta
                ' leaves the result in strCtaM123.
                strNomCta = "EXEC sp_NomSub " & PreparaStr(modCtaAju.Trim)
                Leer_NomCta()
                ' A VB string compared with Nothing also matches "", so an empty name is treated
                ' the same as a missing account.
                If strCtaM123 <> Nothing Then
                    ' The account is split into characters 1–4 and 6–9 of modCtaAju, skipping the
                    ' fifth character.
                    txtCc1.Text = Mid(modCtaAju, 1, 4)
                    txtCc2.Text = Mid(modCtaAju, 6, 4)
                    txtConc.Text = "-------------------------------------------------"
                    lblDesc.Text = strCtaM123.Trim
                    decDeb = CDec(lblDebe.Text)
                    decHab = CDec(lblHaber.Text)
                    ' The balancing line puts the difference on the smaller side. For example,
                    ' debits of 1,500.00 and credits of 1,200.00 give 300.00 under Haber and 0.00
                    ' under Debe. Equal totals take the Else branch with a difference of 0.00.
                    If decDeb > decHab Then
                        decDif = decDeb - decHab
                        txtDebe.Text = "0"
                        txtDebe.Text = Format(CDec(txtDebe.Text), "#,##0.00")
                        txtHaber.Text = Format(decDif, "#,##0.00")
                    Else
                        decDif = decHab - decDeb
                        txtHaber.Text = "0"
                        txtHaber.Text = Format(CDec(txtHaber.Text), "#,##0.00")
                        txtDebe.Text = Format(decDif, "#,##0.00")
                    End If
                    ' Proceso_BorraModifica receives the filled line fields.
                    Proceso_BorraModifica()
                Else
                    ' When the adjustment account does not exist, its maintenance dialog is opened
                    ' instead.
                    MessageBox.Show("No existe la cuenta de ajuste", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Dim ManCta As New frmCnt_ManCtaAju2
                    ManCta.ShowDialog()
                    ManCta.Dispose()
                End If
                txtCc1.Focus()

            Case 34 'pagos
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Dim clasPagos As New frmCnt_DiotPagos2
                strMesOpeAnt = modMesOpe
                clasPagos.ShowDialog()
                clasPagos.Dispose()
                modMesOpe = strMesOpeAnt
                Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 36 'compras
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Dim clasCompras As New frmCnt_DiotCompras2
                strMesOpeAnt = modMesOpe
                clasCompras.ShowDialog()
                clasCompras.Dispose()
                modMesOpe = strMesOpeAnt

                Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 42   ' Botón Bal com
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                strMesOpeAnt = modMesOpe
                Dim Bal As New frmCnt_BalCom
                Bal.ShowDialog()
                Bal.Dispose()
                modMesOpe = strMesOpeAnt
                Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 44   ' Botón consultar cdx activados para editar 

                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                strMesOpeAnt = modMesOpe
                Dim Bal As New frmCnt_ConsultaPol
                Bal.ShowDialog()
                Bal.Dispose()
                modMesOpe = strMesOpeAnt
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 46 ' Botón rel aux1
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                strMesOpeAnt = modMesOpe
                Dim clalaux As New frmCnt_RelAuxUno
                clalaux.ShowDialog()
                clalaux.Dispose()
                modMesOpe = strMesOpeAnt
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 48 ' Botón imprimir movimientos por cuenta
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                strMesOpeAnt = modMesOpe
                Dim ClasMov As New frmCnt_RepMovPorCta
                ClasMov.ShowDialog()
                ClasMov.Dispose()
                modMesOpe = strMesOpeAnt
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 50 ' Botón rel aux2
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                strMesOpeAnt = modMesOpe
                Dim claLaux2 As New frmCnt_RelAuxTodo2
                claLaux2.ShowDialog()
                claLaux2.Dispose()
                modMesOpe = strMesOpeAnt
                Cursor.Current = System.Windows.Forms.Cursors.Default

            ' This dialog runs without saving or restoring modMesOpe, unlike most others.
            Case 54  ' Botón sustituir folios fiscales
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Dim claSub As New frmCnt_ConsultarFolFis
                claSub.ShowDialog()
                claSub.Dispose()
                Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Sets strTraSat to "3" and enables UUID entry; the cancel-line button reads strTraSat
            ' afterwards.
            Case 56
                strTraSat = "3"
                txtUuid.Enabled = True

        End Select
    End Sub


    ''' <summary>
    ''' Toolbar save path. It validates the rows, requires equal totals, and silently skips an entry
    ''' whose debit and credit both parse as zero. Text that fails to parse counts as 0.
    ''' </summary>
    Private Sub Proceso_GrabarPoliza_Boton()
        If davCdx.Count > 0 Then
            If Validar_InfoPol() = False Then Exit Sub
        End If

        If lblDebe.Text = lblHaber.Text Then
            Try
                decDebe = CDec(lblDebe.Text)
            Catch ex As Exception
                decDebe = 0
            End Try
            Try
                decHaber = CDec(lblHaber.Text)
            Catch ex As Exception
                decHaber = 0
            End Try
            If decDebe = 0 And decHaber = 0 Then
                Exit Sub
            Else
                ' For "PV" entries a set flag for the date's day position in modVecDia asks the
                ' user first. Declining resets the form and records nothing. Otherwise
                ' Grabar_strVec runs before the entry is recorded.
                If txtTip.Text = "PV" Then
                    intVec = 31 * (dtpFecha.Value.Month - 1) + dtpFecha.Value.Day
                    If Mid(modVecDia, intVec, 1) = "1" Then
                        intMensaje = 1
                        Exhibe_mensaje()
                        If Respuesta = MsgBoxResult.Yes Then
                            Grabar_strVec()
                            Proceso_GrabarPoliza()
                        Else
                            Proceso_inicializar()
                            dtpFecha.Enabled = True
                            txtTip.Focus()
                        End If
                    Else
                        Grabar_strVec()
                        Proceso_GrabarPoliza()
                    End If
                Else
                    Proceso_GrabarPoliza()
                End If
            End If
        Else
            ' An unbalanced entry is reported only when mMet is 0; in any other mode this method
            ' returns without a message.
            If mMet = 0 Then
                MessageBox.Show("La póliza está descuadrada" & Chr(13) & "Debe cuadrarla para registrarla. ", "Alta no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
                txtCc1.Focus()
            End If
        End If
    End Sub


#End Region


#Region "Sección de procesos..."

    ''' <summary>
    ''' Records the entry, then opens the Diot dialogs unless bolRegCdx is set. With no rows nothing
    ''' is recorded and intKP is decremented. The form is reset in both cases.
    ''' </summary>
    Private Sub Proceso_GrabarPoliza()
        If davCdx.Count > 0 Then
            Grabar_poliza()
            If bolRegCdx = False Then
                Proceso_Diot()
            End If
        Else
            intKP = intKP - 1
        End If
        Proceso_inicializar()
        dtpFecha.Enabled = True
        txtTip.Focus()

    End Sub

    ''' <summary>
    ''' Like Proceso_GrabarPoliza, but it also prints after recording and does not touch intKP when
    ''' the entry has no rows.
    ''' </summary>
    Private Sub Proceso_ImprimirPoliza()
        If davCdx.Count > 0 Then
            Grabar_poliza()
            If bolRegCdx = False Then
                Proceso_Diot()
            End If
            Imprimir_Poliza()

        End If
        Proceso_inicializar()
        dtpFecha.Enabled = True
        txtTip.Focus()

    End Sub

    ''' <summary>
    ''' bolExisteCta and strTip are read right after Leer_CtaDiot runs. modDatFecDiot takes the
    ''' entry's date first, so both dialogs see it.
    ''' </summary>
    Private Sub Proceso_Diot()
        Leer_CtaDiot()
        modDatFecDiot = dtpFecha.Value.Date
        If bolExisteCta = True Then
            ' strTip "0" opens the purchases dialog, and "1" looks up the supplier before opening
            ' the payments dialog; any other value opens neither.
            Select Case strTip
                Case "0"
                    Dim claComDiot As New frmCnt_DiotCompras2
                    claComDiot.ShowDialog()
                    claComDiot.Dispose()

                Case "1"
                    Leer_PrvDiot()
                    Dim claPagDiot2 As New frmCnt_DiotPagos2
                    claPagDiot2.ShowDialog()
                    claPagDiot2.Dispose()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Looks up the supplier key for account modCtaDot in OpePrv and leaves it in modStrCvePrvDiot.
    ''' The key is cleared first, so it stays empty when no row matches or the query fails.
    ''' </summary>
    Private Sub Leer_PrvDiot()
        modStrCvePrvDiot = ""

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrv = "SELECT * FROM OpePrv " & _
                        "WHERE OpePrv_Cta = " & PreparaStr(modCtaDot)
            cmdPrv = New SqlCommand(strPrv, cnnBDOpe)
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDOpe)
            darPrv = cmdPrv.ExecuteReader
            If darPrv.HasRows Then
                If darPrv.Read Then
                    Try
                        ' Takes the first column of the first matching row, trimmed; a null or
                        ' non-string value there falls back to an empty key.
                        modStrCvePrvDiot = darPrv.GetString(0).Trim
                    Catch ex As Exception
                        modStrCvePrvDiot = ""
                    End Try
                End If

            End If

        Catch ex As Exception
            ' Query errors are shown to the user rather than raised to the caller.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Cleanup runs whether or not the query succeeded: the command and adapter are
            ' disposed, the reader is closed, and the connection is closed and disposed.
            If cmdPrv IsNot Nothing Then cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

#End Region


End Class
End Namespace
