' Checks and exports the vouchers listed in the form's grid, and also zips an XML file, tests a
' database connection and handles a few control events. Validar_Polizas and Crear_ArchivoTxt share
' one pattern: open the accounting connection, open output file number 1, and walk each row of
' davPol. For each row, Asignar_VariablesPol loads the voucher fields, Leer_Movs fills davCdx, and
' Asignar_VariablesCdx loads each movement. Validar_Polizas writes one line per record with empty
' required fields through Registrar_Error, which shares strLinea and the intKont counter.
' Crear_ArchivoTxt writes fixed-width "P" and "M" records. Exhibe_ArchivoTxt then opens whichever
' file strArch last named.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Management

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarPolsRes
    Inherits System.Windows.Forms.Form

    Private Sub Validar_Polizas()

        ' Kill throws when the file does not exist, and the empty Catch ignores that, so the
        ' report is written from scratch either way.
        strArch = strPathDocs + "\Polizas.txt"
        Try
            Kill(strArch)
        Catch ex As Exception
        End Try
        ' File number 1 stays open until the Finally below, and Registrar_Error prints to it, so
        ' every Registrar_Error call must happen inside this Try.
        FileOpen(1, strArch, OpenMode.Output)
        Try

        cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx.Open()

        intMax = davPol.Count
        Parametros_ProgressBar()
        intKont = 0
        strLinea = "CAMPOS SIN ASIGNACION DE UN VALOR"
        Registrar_Error()
        strLinea = " "
        Registrar_Error()
        intKont = 0
        ' intPol counts vouchers that produced at least one error line, whether at voucher level
        ' or for any of their movements.
        intPol = 0

        For intJ = 0 To davPol.Count - 1

            Me.PBar1.PerformStep()
            grdPol.CurrentRowIndex = intJ
            grdPol.UnSelect(Me.grdPol.CurrentRowIndex)
            Asignar_VariablesPol()
            ' This snapshot is taken before the voucher-level check, so comparing against it at
            ' the end of the row catches lines from both the voucher and its movements.
            Dim intKontPol As Integer = intKont
            ' The first missing field starts the line with the voucher number, and later ones are
            ' appended. For voucher "EG01" with both checks failing, the line is "EG01  *Tipo
            ' I/E/C  *Número de póliza". The second check tests strConceptoPol.
            strLinea = ""

            If Len(strTipSat) = 0 Then
                If strLinea = "" Then
                    strLinea = strNumPol + "  *" + "Tipo I/E/C"
                Else
                    strLinea = strLinea + "  " + "*Tipo I/E/C"
                End If
            End If

            If Len(strConceptoPol) = 0 Then
                If strLinea = "" Then
                    strLinea = strNumPol + "  *" + "Número de póliza"
                Else
                    strLinea = strLinea + "  " + "*Número de póliza"
                End If
            End If

            ' At most one line is written per voucher, and only when at least one check failed.
            If strLinea <> "" Then
                Registrar_Error()
            End If

            ' Leer_Movs is called once per voucher, and the inner loop then walks davCdx, so each
            ' voucher's movements are checked right after the voucher itself.
            Leer_Movs()

            For intK = 0 To davCdx.Count - 1

                strLinea = ""
                ' Asignar_VariablesCdx reads movement intK of the view.
                Asignar_VariablesCdx()
                ' Pads the trimmed account to 19 characters so the labels after it line up in
                ' columns. For example, "1105" gets 15 trailing spaces.
                strCtaX = strNumCta.Trim + StrDup(19 - Len(strNumCta.Trim), " ")

                If Len(strConcepto) = 0 Then
                    If strLinea = "" Then
                        strLinea = strNumPol + "  " + strCtaX + "    " + "*Concepto transacción"
                    Else
                        strLinea = strLinea + "     " + "*Concepto transacción"
                    End If
                End If

                ' The movement type decides the required fields. "0" needs reference, origin bank
                ' and account, beneficiary name and RFC. "1" needs origin and destination bank and
                ' account, name and RFC. "2" needs UUID and RFC. Registrar_Error is called only
                ' inside cases "0", "1" and "2", so for "3" or any other value nothing is written,
                ' not even a line built from a missing concept.
                Select Case strTraSat
                    Case "0"

                        If Len(strRef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*número de cheque"
                            Else
                                strLinea = strLinea + "  " + "*número de cheque"
                            End If
                        End If

                        If Len(strBanOri) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Banco origen"
                            Else
                                strLinea = strLinea + "  " + "*Banco origen"
                            End If
                        End If

                        If Len(strCtaBanOri) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Cuenta de Banco origen"
                            Else
                                strLinea = strLinea + "  " + "*Cuenta de Banco origen"
                            End If
                        End If

                        If Len(strNomBenef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Nombre de beneficiario"
                            Else
                                strLinea = strLinea + "  " + "*Nombre de beneficiario"
                            End If
                        End If

                        If Len(strRfcBenef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Rfc de beneficiario"
                            Else
                                strLinea = strLinea + "  " + "*Rfc de beneficiario"
                            End If
                        End If

                        If strLinea <> "" Then
                            Registrar_Error()
                        End If

                    Case "1"

                        If Len(strCtaBanOri) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Cuenta de Banco origen"
                            Else
                                strLinea = strLinea + "  " + "*Cuenta de Banco origen"
                            End If
                        End If

                        If Len(strBanOri) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Banco origen"
                            Else
                                strLinea = strLinea + "  " + "*Banco origen"
                            End If
                        End If

                        If Len(strCtaDes) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Cuenta de Banco destino"
                            Else
                                strLinea = strLinea + "  " + "*Cuenta de Banco destino"
                            End If
                        End If

                        If Len(strBanDes) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Banco destino"
                            Else
                                strLinea = strLinea + "  " + "*Banco destino"
                            End If
                        End If

                        If Len(strNomBenef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Nombre de beneficiario"
                            Else
                                strLinea = strLinea + "  " + "*Nombre de beneficiario"
                            End If
                        End If

                        If Len(strRfcBenef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Rfc de beneficiario"
                            Else
                                strLinea = strLinea + "  " + "*Rfc de beneficiario"
                            End If
                        End If

                        If strLinea <> "" Then
                            Registrar_Error()
                        End If

                    Case "2"

                        If Len(strUuid) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Folio fiscal UUID_CFDI"
                            Else
                                strLinea = strLinea + "  " + "*Folio fiscal UUID_CFDI"
                            End If
                        End If

                        If Len(strRfcBenef) = 0 Then
                            If strLinea = "" Then
                                strLinea = strNumPol + "  " + strCtaX + "    " + "*Rfc de beneficiario"
                            Else
                                strLinea = strLinea + "  " + "*Rfc de beneficiario"
                            End If
                        End If

                        If strLinea <> "" Then
                            Registrar_Error()
                        End If

                    Case "3"

                End Select

            Next

            ' If intKontPol was 3 and two lines were written for this voucher (intKont 5), the
            ' voucher is counted once.
            If intKont > intKontPol Then
                intPol += 1
            End If

        Next

        ' Once every row has been visited, the grid is returned to its first row.
        If Me.grdPol.DataSource.Count > 0 Then
            Me.grdPol.CurrentRowIndex = 0
            Me.grdPol.Select(0)
        End If
        Me.PBar1.Visible = False

        Finally
        ' Runs even if the loop throws, so file 1 and the connection are always released.
        FileClose(1)

        cnnBDCntCdx.Close()
        cnnBDCntCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Writes strLinea as one line of file 1 and counts it. If Print fails, the message is shown
    ''' but PrintLine and the increment still run, so intKont counts attempts rather than confirmed
    ''' writes.
    ''' </summary>
    Private Sub Registrar_Error()

        Try
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        PrintLine(1)
        intKont += 1

    End Sub

    ''' <summary>
    ''' Opens strArch in the notepad found under strPF + strDirUti. WaitForExit blocks the form
    ''' until the editor is closed.
    ''' </summary>
    Private Sub Exhibe_ArchivoTxt()

        ChDir(strPathDocs)
        Try
            proProc = New Process
            proProc.StartInfo.FileName = strPF + strDirUti + "\notepad.exe"
            proProc.StartInfo.Arguments = strArch
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.WaitForExit()
            proProc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns "" without touching the connection when it is already open. Otherwise it tries
    ''' modstrcnnBDOpe and returns "" on success or the exception message on failure. In the second
    ''' path the Finally always closes and disposes the connection, even after a successful Return.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "",
                             Optional ByVal Password As String = "",
                             Optional ByVal DataSource As String = "") As String

        If cnnBDOpe.State <> ConnectionState.Open Then

        Else

            Return ""

        End If

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()

            Return ""

        Catch ex As Exception

            Return ex.Message

        Finally

            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Zips txtXml's .xml file inside mPathXml + modAno + "\Polizas\" after deleting any earlier
    ''' zip of the same name, and deletes the XML only after a successful zip. Exit Sub in the Catch
    ''' still runs the Finally's CloseArchive but skips the deletion, so the XML survives a failed
    ''' compression.
    ''' </summary>
    Private Sub Compacta_Arch()

        strArchZip = mPathXml + modAno + "\Polizas\" + txtXml.Text.Trim + ".zip"

        Try
            Kill(strArchZip)
        Catch ex As Exception
        End Try

        ' The variable is reused to hold the folder alone, which serves both as the working
        ' directory and as the archive's BaseDir, so AddFiles can take the bare file name.
        strArchZip = mPathXml + modAno + "\Polizas\"

        ChDir(strArchZip)

        Try
            ZipForge.FileName = txtXml.Text.Trim + ".zip"
            ZipForge.OpenArchive(FileMode.Create)
            ZipForge.BaseDir = strArchZip
            ZipForge.AddFiles(txtXml.Text.Trim + ".xml")
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            ZipForge.CloseArchive()
        End Try

        Try
            Kill(strArchZip + txtXml.Text.Trim + ".xml")
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Indices 0 and 1 enable only the order field, and 2 and 3 enable only the transaction field.
    ''' Any other index, such as -1 when nothing is selected, leaves both as they were.
    ''' </summary>
    Private Sub cmbTipSol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipSol.SelectedIndexChanged

        Select Case cmbTipSol.SelectedIndex

            Case 0, 1

                txtNumOrd.Enabled = True
                txtNumTra.Enabled = False

            Case 2, 3

                txtNumTra.Enabled = True
                txtNumOrd.Enabled = False

        End Select

    End Sub

    Private Sub chkPolDif_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPolDif.CheckedChanged

        Procesa_grid()

    End Sub

    ''' <summary>
    ''' Writes every voucher as one "P" line followed by one "M" line per movement. Each field is
    ''' padded to a fixed width, and when padding fails the field is replaced with blanks.
    ''' </summary>
    Private Sub Crear_ArchivoTxt()

        'Inicio de Conexión**************************************

        cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx.Open()

        'Fin de Conexión**************************************

        intMax = davPol.Count
        Parametros_ProgressBar()

        strArch = strPathDocs + "\Contabilidad\" + txtArch.Text.Trim + ".txt"
        Try
            Kill(strArch)
        Catch ex As Exception
        End Try

        FileOpen(1, strArch, OpenMode.Output)
        Try

        ' Each voucher (aCve) is written once, whatever the order of the grid.
        Dim hsPol As New HashSet(Of String)
        ' HashSet.Add returns False for an aCve already seen. Grid rows with keys A, B, A
        ' therefore produce two P blocks, and the repeat is skipped without stepping the progress
        ' bar.
        For intJ = 0 To davPol.Count - 1
            If Not hsPol.Add(davPol(intJ)("aCve")) Then Continue For

            Me.PBar1.PerformStep()
            Me.grdPol.CurrentRowIndex = intJ
            Me.grdPol.UnSelect(Me.grdPol.CurrentRowIndex)
            Asignar_VariablesPol()

            Try
                ' The voucher type is the first two characters of the voucher number. If the
                ' number is shorter, Mid returns fewer characters.
                strTipPol = Mid(strNumPol, 1, 2)
            Catch ex As Exception
                strTipPol = StrDup(2, " ")
            End Try

            Try
                strFecPol = Format(datFecPol.Date, "ddMMyyyy")
            Catch ex As Exception
                strFecPol = Format(Now, "ddMMyyyy")
            End Try

            Try
                ' Right-aligns the bank code to 3 characters, so "12" becomes " 12". A longer code
                ' makes StrDup get a negative count and throw, and the Catch then writes 3 blanks
                ' instead.
                strBanOriPol = StrDup(3 - Len(strBanOriPol), " ") + strBanOriPol
            Catch ex As Exception
                strBanOriPol = StrDup(3, " ")
            End Try

            Try
                ' Account fields are left-aligned: spaces are appended up to 20 characters.
                strCtaOriPol += StrDup(20 - Len(strCtaOriPol), " ")
            Catch ex As Exception
                strCtaOriPol = StrDup(20, " ")
            End Try

            Try
                strBanDesPol = StrDup(3 - Len(strBanDesPol), " ") + strBanDesPol
            Catch ex As Exception
                strBanDesPol = StrDup(3, " ")
            End Try

            Try
                strCtaDesPol += StrDup(20 - Len(strCtaDesPol), " ")
            Catch ex As Exception
                strCtaDesPol = StrDup(20, " ")
            End Try

            Try
                strRfcBenefPol += StrDup(13 - Len(strRfcBenefPol), " ")
            Catch ex As Exception
                strRfcBenefPol = StrDup(13, " ")
            End Try

            Try
                ' The name is trimmed before padding, so leading spaces do not eat into its 80
                ' columns.
                strNomBenefPol = strNomBenefPol.Trim + StrDup(80 - Len(strNomBenefPol.Trim), " ")
            Catch ex As Exception
                strNomBenefPol = StrDup(80, " ")
            End Try

            Try
                strMetPagPol = StrDup(2 - Len(strMetPagPol), " ") + strMetPagPol
            Catch ex As Exception
                strMetPagPol = StrDup(2, " ")
            End Try

            ' A rate of 17.5 formats as "17.50000", which is 8 characters, and is then
            ' right-aligned with 7 leading spaces to fill 15.
            strTipCamPol = Format(decTcPol, "###0.00000").Trim

            Try
                strTipCamPol = StrDup(15 - Len(strTipCamPol), " ") + strTipCamPol
            Catch ex As Exception
                strTipCamPol = StrDup(15, " ")
            End Try

            ' When every field fills its width, the P line is 177 characters: "P ", then date 8,
            ' type 2, bank 3, account 20, bank 3, account 20, RFC 13, name 80, method 2 and rate
            ' 15, with single spaces between them.
            strLinea = "P "
            strLinea += strFecPol + " "
            strLinea += strTipPol + " "
            strLinea += strBanOriPol + " "
            strLinea += strCtaOriPol + " "
            strLinea += strBanDesPol + " "
            strLinea += strCtaDesPol + " "
            strLinea += strRfcBenefPol + " "
            strLinea += strNomBenefPol + " "
            strLinea += strMetPagPol + " "
            strLinea += strTipCamPol

            Try
                Print(1, strLinea)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            PrintLine(1)

            Leer_Movs()

            For intK = 0 To davCdx.Count - 1

                ' Padding is redone for every movement on the fields Asignar_VariablesCdx has just
                ' loaded.
                Asignar_VariablesCdx()

                Try
                    strCtaCdx += StrDup(19 - Len(strCtaCdx), " ")
                Catch ex As Exception
                    strCtaCdx = StrDup(19, " ")
                End Try

                ' Debit and credit use the same 15-character right-aligned format, so a zero
                ' amount prints as "0.00000" with 8 leading spaces.
                strDebCdx = Format(decDebe, "###0.00000").Trim

                Try
                    strDebCdx = StrDup(15 - Len(strDebCdx), " ") + strDebCdx
                Catch ex As Exception
                    strDebCdx = StrDup(15, " ")
                End Try

                strHabCdx = Format(decHaber, "###0.00000").Trim

                Try
                    strHabCdx = StrDup(15 - Len(strHabCdx), " ") + strHabCdx
                Catch ex As Exception
                    strHabCdx = StrDup(15, " ")
                End Try

                Try
                    strRefCdx += StrDup(8 - Len(strRefCdx), " ")
                Catch ex As Exception
                    strRefCdx = StrDup(8, " ")
                End Try

                Try
                    strDesCdx += StrDup(150 - Len(strDesCdx), " ")
                Catch ex As Exception
                    strDesCdx = StrDup(150, " ")
                End Try

                Try
                    strRfcCdx += StrDup(13 - Len(strRfcCdx), " ")
                Catch ex As Exception
                    strRfcCdx = StrDup(13, " ")
                End Try

                Try
                    ' 36 characters is the length of a UUID in its hyphenated text form.
                    strUuidCdx += StrDup(36 - Len(strUuidCdx), " ")
                Catch ex As Exception
                    strUuidCdx = StrDup(36, " ")
                End Try

                strTipCamCdx = Format(decTc, "###0.00000").Trim

                Try
                    strTipCamCdx = StrDup(15 - Len(strTipCamCdx), " ") + strTipCamCdx
                Catch ex As Exception
                    strTipCamCdx = StrDup(15, " ")
                End Try

                ' When every field fills its width, the M line is 280 characters: "M ", then
                ' account 19, debit 15, credit 15, reference 8, description 150, RFC 13, UUID 36
                ' and rate 15, with single spaces between them.
                strLinea = "M "
                strLinea += strCtaCdx + " "
                strLinea += strDebCdx + " "
                strLinea += strHabCdx + " "
                strLinea += strRefCdx + " "
                strLinea += strDesCdx + " "
                strLinea += strRfcCdx + " "
                strLinea += strUuidCdx + " "
                strLinea += strTipCamCdx

                Try
                    Print(1, strLinea)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
                PrintLine(1)

            Next

        Next

        Finally
        ' The file and connection are released even on error. The grid reset and progress-bar hide
        ' below run only when the loop finishes without throwing.
        FileClose(1)

        'Inicio de Limpiar Conexión**************************************

        cnnBDCntCdx.Close()
        cnnBDCntCdx.Dispose()

        'Fin de Limpiar Conexión**************************************
        End Try

        If Me.grdPol.DataSource.Count > 0 Then
            Me.grdPol.CurrentRowIndex = 0
            Me.grdPol.Select(0)
        End If
        Me.PBar1.Visible = False

    End Sub

    ''' <summary>
    ''' The report name is txtArch plus lblExt, resolved against the Contabilidad folder set by
    ''' ChDir. Dir returns "" when the file is absent, and the method stops there.
    ''' </summary>
    Private Sub Exhibe_reporte()

        ChDir(strPathDocs + "\Contabilidad")

        strRep = txtArch.Text.Trim + lblExt.Text.Trim

        If Dir(strRep) = "" Then
            MessageBox.Show("No existe el reporte.." + strRep, "Comunicación remota", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            proLoc = New Process
            proLoc.StartInfo.FileName = strPF + strDirUti + "\notepad.exe"
            proLoc.StartInfo.Arguments = strRep
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            ' As in Exhibe_ArchivoTxt, the form waits until the editor window is closed.
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Checking the box moves the date to the first day of the working month (modAno, modMesOpe).
    ''' When that changes the value, ValueChanged fires with Checked already True and refreshes the
    ''' grid. Unchecking resets the date to today, and the handler then does nothing.
    ''' </summary>
    Private Sub chkFilDia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilDia.CheckedChanged

        If chkFilDia.Checked Then
            lblFecImp.Text = "Fecha"
            dtpFecImp.Value = DateSerial(CInt(modAno), CInt(modMesOpe), 1)
            ToolTip1.SetToolTip(dtpFecImp, "Filtrar por día")
        Else
            lblFecImp.Text = "Impresión"
            dtpFecImp.Value = Now.Date
            ToolTip1.SetToolTip(dtpFecImp, "Fecha de impresión")
        End If

    End Sub

    ''' <summary>
    ''' The grid is refreshed on date changes only in day-filter mode; otherwise the date is just a
    ''' print date.
    ''' </summary>
    Private Sub dtpFecImp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecImp.ValueChanged

        If chkFilDia.Checked Then
            Procesa_grid()
        End If

    End Sub

End Class
End Namespace
