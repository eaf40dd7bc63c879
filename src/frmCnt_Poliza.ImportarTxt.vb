' Imports accounting vouchers (pólizas) into this form from a fixed-width text file, where a line
' starting with P opens a voucher header and a line starting with M adds a debit or credit
' movement to it. Calcular_registros makes a first pass counting lines, and the later passes rely
' on that count for the progress bar limit and the final message. Validar_Archivo rereads the file
' without saving anything and writes one line per fault to an error file held open as file number
' 2. The checks cover voucher type, year and month against the operating period, accounts, folio
' fiscal values and per-voucher balance. Registrar_Polizas loads each voucher into the form's
' controls and saves it through the form's own save routine. The methods pass data through shared
' variables such as strLinea, strTp and strMsgErr instead of parameters.
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads the file into the form. A P line first saves the voucher built so far, except before
    ''' the first one, and then fills the header controls. An M line fills the movement controls and
    ''' posts it through Proceso_Debe or Proceso_Haber.
    ''' </summary>
    Private Sub Registrar_Polizas()

        ' The progress bar limit is the total line count from Calcular_registros, matching the
        ' single PerformStep taken per line below.
        intMax = intKont
        Parametros_ProgressBar()

        ' File number 1 is also used by Calcular_registros and Validar_Archivo, which close it
        ' before returning, so this pass can reopen it.
        FileOpen(1, strTxt, OpenMode.Input)
        ' bolPriPol marks that no voucher has been started yet, so the first P line has nothing to
        ' save.
        bolPriPol = True

        Do Until EOF(1)
            PBar1.PerformStep()
            strLinea = LineInput(1)
            strMov = Mid(strLinea, 1, 1)
            Select Case strMov
                Case "P"  'Partida
                    If bolPriPol = False Then
                        Cursor.Current = Cursors.WaitCursor
                        ' Saves the previous voucher before this P line's header overwrites the
                        ' controls.
                        Proceso_GrabarPoliza_Boton()
                        Cursor.Current = Cursors.Default
                    End If
                    bolPriPol = False
                    ' Header positions are day 3-4, month 5-6, year 7-10 and voucher type 12-13.
                    strTp = Mid(strLinea, 12, 2)

                    Try
                        ' An unparsable date, such as a blank day field where CInt("") fails,
                        ' falls back to today.
                        datFec = DateSerial(CInt(Mid(strLinea, 7, 4)), CInt(Mid(strLinea, 5, 2)), CInt(Mid(strLinea, 3, 2)))
                    Catch ex As Exception
                        datFec = Now.Date
                    End Try

                    txtTip.Text = strTp
                    Try
                        dtpFecha.Value = datFec.Date
                    Catch ex As Exception
                        dtpFecha.Value = Today.Date
                    End Try


                    ' The remaining header fields are fixed-width: bank codes at 15 and 40 (3
                    ' chars), accounts at 19 and 44 (20 chars), beneficiary RFC at 65 (13), name
                    ' at 79 (80) and payment method at 160 (2).
                    Try
                        txtBanOriSat.Text = Mid(strLinea, 15, 3)
                    Catch ex As Exception
                        txtBanOriSat.Text = ""
                    End Try

                    Try
                        txtCtaOri.Text = Mid(strLinea, 19, 20)
                    Catch ex As Exception
                        txtCtaOri.Text = ""
                    End Try


                    Try
                        txtBanDesSat.Text = Mid(strLinea, 40, 3)
                    Catch ex As Exception
                        txtBanDesSat.Text = ""
                    End Try

                    Try
                        txtCtaDes.Text = Mid(strLinea, 44, 20)
                    Catch ex As Exception
                        txtCtaDes.Text = ""
                    End Try


                    Try
                        txtRfcBenef.Text = Mid(strLinea, 65, 13)
                    Catch ex As Exception
                        txtRfcBenef.Text = ""
                    End Try

                    Try
                        txtNomBenef.Text = Mid(strLinea, 79, 80)
                    Catch ex As Exception
                        txtNomBenef.Text = ""
                    End Try


                    Try
                        txtMetPag.Text = Mid(strLinea, 160, 2)
                    Catch ex As Exception
                        txtMetPag.Text = ""
                    End Try
                    Try
                        ' The exchange rate is read from position 163, 15 chars wide. A blank or
                        ' non-numeric value becomes 1 and is shown as "1.00000".
                        txtTc.Text = Format(CDec(Mid(strLinea, 163, 15)), "###0.00000")
                    Catch ex As Exception
                        txtTc.Text = Format(1, "###0.00000")
                    End Try


                Case "M"  'Movmiento

                    ' Movement positions are account 3-21, debit 23-37, credit 39-53, reference
                    ' 55-62, description 64-213, RFC 215-227, folio fiscal 229-264 and exchange
                    ' rate 266-280.
                    strCtaContab = Mid(strLinea, 3, 19).Trim

                    Try
                        ' A blank or non-numeric amount counts as zero, so that side is skipped
                        ' when posting below.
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
                    If Len(strDes) > 150 Then
                        strDes = Mid(strDes, 1, 150)
                    End If
                    ' The trimmed account key is handed over through modClaveCnt before
                    ' Asigna_txtCC and Verifica_Cc run.
                    modClaveCnt = strCtaContab
                    Asigna_txtCC()
                    Verifica_Cc()
                    txtConc.Text = strDes
                    txtRef.Text = strRef

                    Try
                        'CntMov_SatBanRfcBenef
                        txtRfcBenef.Text = Mid(strLinea, 215, 13).Trim
                    Catch ex As Exception
                        txtRfcBenef.Text = ""
                    End Try
                    ' A blank RFC is replaced by the fixed 13-character placeholder, the same
                    ' width as the field.
                    If txtRfcBenef.Text = "" Then
                        txtRfcBenef.Text = "XXXX000000000"
                    End If

                    txtDebe.Text = Format(decDeb, "#,##0.00")
                    txtHaber.Text = Format(decHab, "#,##0.00")

                    ' mStaUuid is 1 only while txtUuid is being filled and normalised, and it
                    ' returns to 0 afterwards.
                    mStaUuid = 1
                    Try
                        txtUuid.Text = Mid(strLinea, 229, 36).Trim
                    Catch ex As Exception
                        txtUuid.Text = ""
                    End Try
                    ' A blank folio, or one written as 36 zeros without hyphens, is stored in the
                    ' hyphenated 8-4-4-4-12 layout.
                    If txtUuid.Text = "" Or txtUuid.Text = "000000000000000000000000000000000000" Then
                        txtUuid.Text = "00000000-0000-0000-0000-000000000000"
                    End If
                    mStaUuid = 0

                    Try
                        ' The movement's exchange rate replaces the header's value in txtTc, with
                        ' the same fallback to 1.
                        txtTc.Text = Format(CDec(Mid(strLinea, 266, 15)), "###0.00000")
                    Catch ex As Exception
                        txtTc.Text = Format(1, "###0.00000")
                    End Try


                    ' Only positive amounts are posted. The grouped text set above is first
                    ' replaced by the plain value, so 1234.5 shown as "1,234.50" becomes "1234.5"
                    ' before Proceso_Debe runs.
                    If decDeb > 0 Then
                        txtDebe.Text = CStr(decDeb)
                        Proceso_Debe()
                    End If

                    ' A line with both sides positive posts twice, once as a debit and once as a
                    ' credit.
                    If decHab > 0 Then
                        txtHaber.Text = CStr(decHab)
                        Proceso_Haber()
                    End If

            End Select

        Loop
        Cursor.Current = Cursors.WaitCursor
        ' Saves the last voucher, because no following P line triggers its save.
        Proceso_GrabarPoliza_Boton()
        Cursor.Current = Cursors.Default

        FileClose(1)
        PBar1.Visible = False
        strTipo = "P"
        ' The log text reports intKP, the number of P lines counted by Calcular_registros, and is
        ' cut to 200 characters.
        strActividad = "Proceso automático: Se registraron " & intKP.ToString & " pólizas del archivo " & strTxt
        strActividad = Mid(strActividad, 1, 200)
        Registra_seguridad()
        Beep()
        MessageBox.Show("Fueron registradas " & intKP.ToString & " pólizas.", "Registro exitoso...", MessageBoxButtons.OK)
        Try
            ' Deletes the source file after the import. A failed delete is ignored and leaves the
            ' file in place.
            Kill(strTxt)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Counts all lines in intKont, P lines in intKP and M lines in intKM. Lines of any other type
    ''' still add to intKont, so the later passes step the progress bar once per line.
    ''' </summary>
    Private Sub Calcular_registros()
        FileOpen(1, strTxt, OpenMode.Input)
        intKont = 0
        intKP = 0
        intKM = 0

        Do Until EOF(1)
            strLinea = LineInput(1)
            strTip = Mid(strLinea, 1, 1)
            strTp = Mid(strLinea, 12, 2)
            Select Case strTip
                Case "P"
                    intKP += 1
                Case "M"
                    intKM += 1
            End Select
            intKont += 1
        Loop

        FileClose(1)

    End Sub

    Private Sub Validar_Archivo()
        bolErr = False
        intMax = intKont
        intReg = 0
        Parametros_ProgressBar()
        strArch = strTxt

        intErr = 0
        decTotDeb = 0
        decTotHab = 0

        FileOpen(1, strTxt, OpenMode.Input)
        ' Output mode creates or overwrites the error file, so faults from an earlier run are
        ' discarded.
        FileOpen(2, strPathArchErr, OpenMode.Output)
        bolPriPol = True

        Do Until EOF(1)
            PBar1.PerformStep()
            strMsgErr = ""
            bolErrLinea = False
            intReg += 1
            strLinea = LineInput(1)
            strMov = Mid(strLinea, 1, 1)
            Select Case strMov
                Case "P"  'Partida
                    ' The previous voucher's balance is checked when the next P line arrives; the
                    ' check after the loop covers the last voucher.
                    If bolPriPol = False Then
                        ' Totals are reset only after a mismatch. A balanced voucher adds equal
                        ' amounts to both sides, so carrying its totals forward leaves the next
                        ' comparison unchanged.
                        If decTotDeb <> decTotHab Then
                            bolErr = True
                            intErr += 1
                            ' Each total is right-aligned in 15 columns. For example, 1234.5
                            ' formats as "1234.50" (7 chars) and gets 8 leading spaces.
                            strMsgErr = StrDup(15 - Len(Format(decTotDeb, "##0.00").Trim), " ") & Format(decTotDeb, "##0.00").Trim & " Debe"
                            strMsgErr = strMsgErr & "   " & StrDup(15 - Len(Format(decTotHab, "##0.00").Trim), " ") & Format(decTotHab, "##0.00").Trim & " Haber"
                            strMsgErr = "La póliza esta descuadrada:" & strMsgErr

                            ' The mismatch is reported against intRegPolAnt, the line number of
                            ' that voucher's P line, not the current line.
                            strMsgErr = StrDup(5 - Len(intRegPolAnt.ToString.Trim), "0") & intRegPolAnt.ToString.Trim & "  " & strMsgErr

                            Grabar_RegistroError()
                            strMsgErr = ""
                            decTotDeb = 0
                            decTotHab = 0
                        End If
                    End If
                    bolPriPol = False
                    strTp = Mid(strLinea, 12, 2)

                    Try
                        datFec = DateSerial(CInt(Mid(strLinea, 7, 4)), CInt(Mid(strLinea, 5, 2)), CInt(Mid(strLinea, 3, 2)))
                    Catch ex As Exception
                        datFec = Now.Date
                    End Try

                    ' Leer_TipPol2 looks up strTp. When one line has several faults, they are
                    ' appended into a single message.
                    Leer_TipPol2()
                    If bolExisteTipPol = False Then
                        strMsgErr &= "No existe Tipo de Póliza:" & strTp & "   "
                        bolErrLinea = True
                    End If



                    ' Year and month are compared as text, so the month field must match the
                    ' zero-padded modMesOpe, such as "03", character for character.
                    If Mid(strLinea, 7, 4) <> modAno Then
                        strMsgErr &= "Año incorrecto:" & Mid(strLinea, 7, 4) & "   "
                        bolErrLinea = True
                    End If
                    If Mid(strLinea, 5, 2) <> modMesOpe Then
                        strMsgErr &= "Mes fuera de período:" & Mid(strLinea, 5, 2)
                        bolErrLinea = True
                    End If

                    If bolErrLinea Then
                        bolErr = True
                        intErr += 1
                        strMsgErr = StrDup(5 - Len(intReg.ToString.Trim), "0") & intReg.ToString.Trim & "  " & strMsgErr
                        Grabar_RegistroError()
                    End If
                    ' Remembers this P line's number for a later balance message.
                    intRegPolAnt = intReg

                Case "M"  'Movmiento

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
                    ' The amounts accumulate for the current voucher's balance check.
                    decTotDeb += decDeb
                    decTotHab += decHab

                    strRef = Mid(strLinea, 55, 8).Trim
                    strDes = Mid(strLinea, 64, 150).Trim
                    If Len(strDes) > 150 Then
                        strDes = Mid(strDes, 1, 150)
                    End If


                    ' Only an account that exists is checked for sub-accounts, because a movement
                    ' must post to a last-level account.
                    Leer_CtaContab2()
                    If bolExisteCnt = False Then
                        strMsgErr &= "No existe cuenta contable:" & strCtaContab & "   "
                        bolErrLinea = True
                    Else
                        Verifica_NivelInferior()
                        If bolExisteNivInf = True Then
                            strMsgErr &= "La cuenta contable no es a último nivel:" & strCtaContab & "   "
                            bolErrLinea = True
                        End If

                    End If

                    Try
                        strUuid = Mid(strLinea, 229, 36).Trim
                    Catch ex As Exception
                        strUuid = ""
                    End Try
                    ' A blank folio is allowed. Exactly 36 characters is checked for prior
                    ' assignment; any other length is an error. Here the field is trimmed, as
                    ' when registering.
                    If Len(strUuid) > 0 Then
                        If Len(strUuid) = 36 Then
                            ' bolAsig and strCvePol are read right after this lookup to report a
                            ' folio that another voucher already holds.
                            Leer_Asignacion2()
                            If bolAsig = True Then
                                strMsgErr &= "El folio fiscal " & strUuid & " ya está asignado a la póliza " & strCvePol & "   "
                                bolErrLinea = True
                            End If
                        Else
                            strMsgErr &= "El folio fiscal " & strUuid & " debe ser de 36 caracteres    "
                            bolErrLinea = True
                        End If
                    End If

                    If bolErrLinea Then
                        bolErr = True
                        intErr += 1
                        strMsgErr = StrDup(5 - Len(intReg.ToString.Trim), "0") & intReg.ToString.Trim & "  " & strMsgErr
                        Grabar_RegistroError()
                    End If
                ' Any line that does not start with P or M is a fault on its own, and that
                ' includes a blank line.
                Case Else
                    bolErrLinea = True
                    bolErr = True
                    intErr += 1
                    strMsgErr = StrDup(5 - Len(intReg.ToString.Trim), "0") & intReg.ToString.Trim & "  No exite tipo de moviento. Debe ser P o M."
                    Grabar_RegistroError()


            End Select
        Loop

        ' Checks the balance of the last voucher, which no following P line triggers.
        If decTotDeb <> decTotHab Then
            bolErr = True
            intErr += 1
            strMsgErr = StrDup(15 - Len(Format(decTotDeb, "##0.00").Trim), " ") & Format(decTotDeb, "##0.00").Trim & " Debe"
            strMsgErr = strMsgErr & "   " & StrDup(15 - Len(Format(decTotHab, "##0.00").Trim), " ") & Format(decTotHab, "##0.00").Trim & " Haber"
            strMsgErr = "La póliza esta descuadrada:" & strMsgErr
            strMsgErr = StrDup(5 - Len(intRegPolAnt.ToString.Trim), "0") & intRegPolAnt.ToString.Trim & "  " & strMsgErr

            Grabar_RegistroError()
            strMsgErr = ""
            decTotDeb = 0
            decTotHab = 0
        End If


        FileClose(1)
        FileClose(2)

        PBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Account keys grow by level to lengths 4, 9, 14 and 19. Length 4 is always treated as having
    ''' a lower level, 9 and 14 query CntCat for a key one level longer, and 19 is the last level.
    ''' Any other length keeps the default True and is reported as not last level.
    ''' </summary>
    Private Sub Verifica_NivelInferior()
        bolExisteNivInf = True
        Select Case Len(strCtaContab)
            Case 4
                bolExisteNivInf = True
            Case 9
                ' For example, a 9-character key matches catalogue rows whose key starts with it
                ' and is 14 characters long.
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                Leer_NivelInf2()
            Case 14
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                Leer_NivelInf2()
            Case 19
                bolExisteNivInf = False
        End Select
    End Sub

    ''' <summary>
    ''' Writes strMsgErr as one line of file 2, which only Validar_Archivo opens. PrintLine still
    ''' ends the line when Print fails.
    ''' </summary>
    Private Sub Grabar_RegistroError()
        strLinea2 = strMsgErr
        Try
            Print(2, strLinea2)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        PrintLine(2)
    End Sub


    ''' <summary>
    ''' Sets bolExisteTipPol only when a CntTipPol row matches strTp. Any failure leaves it False,
    ''' so a database error is reported as a missing voucher type.
    ''' </summary>
    Private Sub Leer_TipPol2()
        Try
            bolExisteTipPol = False
            ' The connection string is set on every call because the Finally block disposes the
            ' connection each time.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strTipPol = "SELECT * FROM CntTipPol " & "WHERE CntTipPol_Clave = @Clave"
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt)
            cmdTipPol.Parameters.AddWithValue("@Clave", strTp)
            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand.Parameters.AddWithValue("@Clave", strTp)
            darTipPol = cmdTipPol.ExecuteReader
            If darTipPol.HasRows = True Then
                If darTipPol.Read Then
                    bolExisteTipPol = True
                End If
            End If
        Catch Ex As Exception
            strTipPol = ""
        Finally
            If cmdTipPol IsNot Nothing Then cmdTipPol.Dispose()
            dapTipPol.Dispose()
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Opens ArchivoPolErr.txt from strPathDocs in Notepad and blocks until Notepad closes.
    ''' strPathDocs must end with a path separator, because the file name is appended directly.
    ''' </summary>
    Private Sub Exhibe_ArchivoErr()
        Beep()
        ChDir(strPathDocs)

        strRep = strPathDocs & "ArchivoPolErr.txt"
        If Dir(strRep, FileAttribute.Normal) = "" Then
            MessageBox.Show("No existe el archivo.." & strRep, "Contabilidad", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return
        End If


        Try
            proLoc = New Process()
            proLoc.StartInfo.FileName = strPf & strDirUti & "\notepad.exe"
            proLoc.StartInfo.Arguments = strRep
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the query that Verifica_NivelInferior placed in strNivInf and sets bolExisteNivInf when
    ''' any row returns. On failure it shows the message and leaves the flag False, so the account
    ''' counts as last level.
    ''' </summary>
    Private Sub Leer_NivelInf2()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader
            If darNivInf.HasRows = True Then
                bolExisteNivInf = True
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        Finally
            If cmdNivInf IsNot Nothing Then cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the two-digit month from the list position, so index 2 gives "03"; "00" arises only
    ''' when nothing is selected (index -1). modVecAud holds one flag character per month, and a "1"
    ''' at the month's position blocks it. An accepted month becomes modMesOpe, which
    ''' Validar_Archivo checks against.
    ''' </summary>
    Private Sub cmbPer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPer.SelectedIndexChanged
        strPeriodo = StrDup(2 - Len((cmbPer.SelectedIndex + 1).ToString.Trim), "0") & (cmbPer.SelectedIndex + 1).ToString.Trim
        If strPeriodo = "00" Then
            MessageBox.Show("Opción no autorizada " & Chr(13) & "por meses auditados ", "Registro de pólizas no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Setting SelectedIndex to restore the earlier month raises this handler again with
            ' that index.
            cmbPer.SelectedIndex = intMes
            Return
        End If

        If Mid(modVecAud, CInt(Val(strPeriodo)), 1) = "1" Then
            MessageBox.Show("Este mes ya fué auditado " & Chr(13) & "No se permite registrar pólizas. ", "Cancelación de póliza no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbPer.SelectedIndex = intMesX
            Return
        End If
        modMesOpe = strPeriodo
        lblMes.Text = modMesOpe
        Inicializar_Fechas()

    End Sub
End Class
End Namespace
