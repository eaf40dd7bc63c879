Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_AltaCtaContab
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Declaracion de Variables "

#End Region

#Region " Procedimientos "

    ''' <summary>
    ''' Validates that a parent account is set, lets the user pick a CSV, counts its lines, asks for
    ''' confirmation with the current form settings, then runs Registrar_Catalogo and reports how
    ''' many accounts were registered.
    ''' </summary>
    Private Sub Importar_Archivos()
        ' strCtaContab is the parent key under which the imported accounts must fall;
        ' Registrar_Catalogo reuses it as its working key, so after an import it holds the last
        ' key processed, not the parent chosen here.
        If strCtaContab = "" Then
            Beep()
            MessageBox.Show("Debe asignar una cuenta contable.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Both filter entries select *.csv, so FilterIndex 2 shows the same files as entry 1.
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPathDocs
        opfExplorador.Filter = "txt files (*.csv)|*.csv|All files (*.csv)|*.csv"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The stream only confirms the chosen file can be opened; it is closed at once because
            ' the file is read again by path through FileOpen.
            stmRuta = opfExplorador.OpenFile()
            If Not (stmRuta Is Nothing) Then
                strTxt = opfExplorador.FileName.Trim()
                stmRuta.Close()
                Cursor.Current = Cursors.WaitCursor
                Calcular_registros()
                Cursor.Current = Cursors.Default
                ' intKont counts every line, header included, so zero means a completely empty
                ' file.
                If intKont = 0 Then
                    Beep()
                    MessageBox.Show("El archivo no tiene registros", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' The header is not an account, so one is subtracted: a file with 1 header and 25
                ' data lines gives intKont 26 and the prompt offers 25.
                Respuesta = MessageBox.Show("Desea dar de alta " + (intKont - 1).ToString + " cuentas contables " + Chr(13) +
                                              "Debajo de " + strCtaContab + Chr(13) +
                                              strTxt + " ?" + Chr(13) + Chr(13) +
                                              "Tipo de cuenta: " & cmbTip.SelectedItem & Chr(13) &
                                              "Naturaleza: " & cmbNat.SelectedItem & Chr(13) &
                                              "Solicitar UUID: " & cmbStaUuid.SelectedItem & Chr(13) &
                                              "Moneda: " & txtMon.Text & Chr(13) &
                                              "" & Chr(13) &
                                              Chr(13) &
                                              "Confirmar...",
                                              "Alta de cuentas contables...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                ' Reset before asking, so answering No reaches the summary with zero and reports
                ' that nothing was registered.
                intAlt = 0
                If Respuesta = MsgBoxResult.Yes Then
                    Registrar_Catalogo()
                End If

                If intAlt > 0 Then
                    Beep()
                    MessageBox.Show("Fueron registradas " + intAlt.ToString + " cuentas", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Beep()
                    MessageBox.Show("No se registró ninguna cuenta", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts the lines of strTxt into intKont; the first pass through the loop only sets intPriReg
    ''' and reads nothing, so the header line is counted too.
    ''' </summary>
    Private Sub Calcular_registros()
        ' File number 1 is shared with Registrar_Catalogo, so this method must close it before
        ' that one opens it again.
        FileOpen(1, strTxt, OpenMode.Input)
        intKont = 0
        intPriReg = 0
        ' Example: 3 lines give one empty pass and three reads, leaving intKont = 3.
        Do While Not EOF(1)
            If intPriReg = 0 Then
                intPriReg = 1
            Else
                strLinea = LineInput(1)
                intKont = intKont + 1
            End If
        Loop
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Reads the CSV again, skips the header, works out a 16-character-maximum account key for each
    ''' row, creates any missing parent levels and inserts the account when it is not already in
    ''' CntCat; it then closes everything and writes an audit entry.
    ''' </summary>
    Private Sub Registrar_Catalogo()
        FileOpen(1, strTxt, OpenMode.Input)
        Try
        intPriReg = 0
        intAlt = 0
        intMod = 0

        ' Filler of 100 zeros stored in every inserted row's fifth column.
        modVecCC = StrDup(100, "0")

        ' Two connections are opened: cnnBDCntCta is only opened and closed here, while cnnBDCnt3
        ' carries both the existence checks and the inserts.
        cnnBDCntCta.ConnectionString = modstrcnnBDCnt
        cnnBDCntCta.Open()

        cnnBDCnt3.ConnectionString = modstrcnnBDCnt
        cnnBDCnt3.Open()

        'Parametros del progressbar
        intMaxA = intMax
        ' The previous intMax is kept in intMaxA and restored after the loop; the bar maximum
        ' equals the total line count because PerformStep runs for the header line too.
        intMax = intKont
        Parametros_ProgressBar()
        intNumCta = 0

        Try
            ' Removing spaces turns a stored key such as "1100 0001" into "11000001", the form
            ' used to build and compare the new keys.
            strCtaContabBase = Replace(strCtaContab, " ", "")
        Catch ex As Exception
            strCtaContabBase = ""
        End Try

        Do While Not EOF(1)
            PBar1.PerformStep()
            strLinea = LineInput(1)
            ' The first line read is the header and is skipped; intPriReg stays 1 for the rest of
            ' the file.
            If intPriReg = 0 Then
                intPriReg = 1
            Else
                Dim strArr() As String = Nothing
                ' Indexing below is wrapped in Try so that a row with fewer than three fields, or
                ' no fields at all, leaves the missing values empty instead of stopping the
                ' import.
                strArr = Dividir_LineaCsv(strLinea)

                Try
                    strCtaCnt = strArr(0).Trim()
                Catch ex As Exception
                    strCtaCnt = ""
                End Try

                Try
                    strNom = strArr(1).Trim()
                    ' Commas in the name become spaces, so a quoted name like "Bancos, nacionales"
                    ' is stored as "Bancos  nacionales".
                    strNom = Replace(strNom, ",", " ")
                Catch ex As Exception
                    strNom = ""
                End Try

                Try
                    strCodAgrX = strArr(2).Trim()
                Catch ex As Exception
                    strCodAgrX = ""
                End Try

                ' A row without an account number gets a generated key, but only if no account
                ' with the same name already exists.
                If strCtaCnt = "" Then
                    strCuenta = "SELECT * FROM CntCat WHERE CntCat_Nombre = " & PreparaStr(strNom)
                    Leer_CtaCnt()
                    intNumCta = intNumCta + 1
                    If Not bolExisteCnt Then
                        Do
                            ' Appends the counter padded to four digits: base "11000001" with
                            ' intNumCta 7 gives "110000010007".
                            strCtaCnt = strCtaContabBase & StrDup(4 - (Len(intNumCta.ToString)), "0") & intNumCta.ToString
                            ' Keys are stored in groups of four separated by spaces, so
                            ' "110000010007" is looked up as "1100 0001 0007".
                            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(Mid(strCtaCnt, 1, 4) & " " & Mid(strCtaCnt, 5, 4) & " " & Mid(strCtaCnt, 9, 4) & " " & Mid(strCtaCnt, 13, 4))
                            Leer_CtaCnt()
                            If Not bolExisteCnt Then
                                Exit Do
                            End If
                            intNumCta = intNumCta + 1
                            ' The search stops after 9999; if that key is still taken,
                            ' bolExisteCnt stays True and the row is skipped just below.
                            If intNumCta > 9999 Then
                                Exit Do
                            End If
                        Loop
                    End If
                    ' Reached with True either when the name already exists or when no free suffix
                    ' was found.
                    If bolExisteCnt Then
                        Continue Do
                    End If
                Else
                    ' Explicit account numbers must be exactly 10 characters; any other length
                    ' silently skips the row.
                    If Len(strCtaCnt) <> 10 Then
                        Continue Do
                    End If
                    ' Pads a 4-3-3 number into three groups of four: "1101001002" becomes "1101" &
                    ' "0" & "001" & "0" & "002" = "110100010002".
                    strCtaCnt = Mid(strCtaCnt, 1, 4) & "0" & Mid(strCtaCnt, 5, 3) & "0" & Mid(strCtaCnt, 8, 3)

                    intLen = Len(strCtaContabBase)
                    ' Rows whose key does not start with the parent base are skipped, so only
                    ' accounts below the chosen parent are imported.
                    If strCtaContabBase <> Mid$(strCtaCnt, 1, intLen) Then
                        Continue Do
                    End If
                End If

                ' Mid returns an empty string rather than failing when the start is past the end,
                ' so for a 12-character key strCta4 is simply empty.
                Try
                    strCta1 = Mid(strCtaCnt, 1, 4)
                Catch ex As Exception
                    strCta1 = ""
                End Try

                Try
                    strCta2 = Mid(strCtaCnt, 5, 4)
                Catch ex As Exception
                    strCta2 = ""
                End Try

                Try
                    strCta3 = Mid(strCtaCnt, 9, 4)
                Catch ex As Exception
                    strCta3 = ""
                End Try

                Try
                    strCta4 = Mid(strCtaCnt, 13, 4)
                Catch ex As Exception
                    strCta4 = ""
                End Try

                ' The UUID flag is the combo's index as text; Registrar_Cuenta later maps "1" to
                ' "S" and anything else to "N".
                Try
                    strStaUuidX = CStr(cmbStaUuid.SelectedIndex)
                Catch ex As Exception
                    strStaUuidX = ""
                End Try

                strTip = cmbTip.SelectedIndex.ToString
                strNat = cmbNat.SelectedIndex.ToString
                ' Currency defaults to MXN when the box is empty.
                Try
                    strMonX = txtMon.Text.Trim
                Catch ex As Exception
                    strMonX = "MXN"
                End Try
                If strMonX = "" Then
                    strMonX = "MXN"
                End If

                ' The length of the compact key picks the level; each branch builds the spaced key
                ' and then checks its ancestors, whose prefixes are 1, 2, 4, 9 and 14 characters
                ' of the spaced form.
                Select Case Len(strCtaCnt)
                    Case 4
                        strCtaContab = strCta1
                        ' A 4-digit key has trailing zeros trimmed, so "1000" becomes "1" and
                        ' "1100" becomes "11".
                        If Mid(strCtaContab, 2, 3) = "000" Then
                            strCtaContab = Mid(strCtaContab, 1, 1)
                        ElseIf Mid(strCtaContab, 3, 2) = "00" Then
                            strCtaContab = Mid(strCtaContab, 1, 2)
                        End If
                        bolStaNivSup = True
                        ' The prefixes are taken before each check and strCtaContab is restored to
                        ' the full key by Verificar_NivelSup, so the next Mid again works on the
                        ' full key.
                        Select Case Len(strCtaCnt)
                            Case 1
                                strCtaContab = strCtaCnt
                            Case 2
                                strCtaContabX = strCtaContab
                                strCtaContab = Mid(strCtaContab, 1, 1)
                                Verificar_NivelSup()
                            Case 4
                                strCtaContabX = strCtaContab
                                strCtaContab = Mid(strCtaContab, 1, 1)
                                Verificar_NivelSup()
                                strCtaContabX = strCtaContab
                                strCtaContab = Mid(strCtaContab, 1, 2)
                                Verificar_NivelSup()
                        End Select
                        bolStaNivSup = False
                    Case 8
                        bolStaNivSup = True
                        strCtaContab = strCta1 + " " + strCta2
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 1)
                        Verificar_NivelSup()
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 2)
                        Verificar_NivelSup()
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 4)
                        Verificar_NivelSup()
                        bolStaNivSup = False
                    Case 12
                        bolStaNivSup = True
                        ' Example: "1101 0001 0002" checks "1", "11", "1101" and "1101 0001" in
                        ' that order, so parents exist before their children.
                        strCtaContab = strCta1 + " " + strCta2 + " " + strCta3
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 1)
                        Verificar_NivelSup()
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 2)
                        Verificar_NivelSup()
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 4)
                        Verificar_NivelSup()
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 9)
                        Verificar_NivelSup()
                        bolStaNivSup = False
                    Case 16
                        bolStaNivSup = True
                        strCtaContab = strCta1 + " " + strCta2 + " " + strCta3 + " " + strCta4
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 1)
                        Verificar_NivelSup()
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 2)
                        Verificar_NivelSup()
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 4)
                        Verificar_NivelSup()
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 9)
                        Verificar_NivelSup()
                        strCtaContabX = strCtaContab
                        strCtaContab = Mid(strCtaContab, 1, 14)
                        Verificar_NivelSup()
                        bolStaNivSup = False
                    Case Else
                        ' Keys of any other length, such as a generated key on a base that is not
                        ' 0, 4, 8 or 12 characters long, are skipped.
                        Continue Do
                End Select

                ' The account itself is inserted only if Leer_CtaContab finds no existing row for
                ' strCtaContab.
                Leer_CtaContab()
                If Not bolExisteCnt Then
                    Registrar_Cuenta()
                End If
            End If
        Loop
        Finally
        ' Runs even if a row fails, so the bar is hidden and both connections and file number 1
        ' are released.
        PBar1.Visible = False

        cnnBDCntCta.Close()
        cnnBDCntCta.Dispose()

        cnnBDCnt3.Close()
        cnnBDCnt3.Dispose()

        FileClose(1)
        End Try
        ' The audit entry reports intKont, which includes the header line, not the number of
        ' accounts inserted.
        strTipo = "A"
        strActividad = "Alta: Se importó catálogo  " + strTxt + "  con  " + intKont.ToString + " registros"
        Registra_seguridad()

        ' Restores the bar maximum saved before the loop.
        intMax = intMaxA

        Beep()
    End Sub


    ''' <summary>
    ''' Expects strCtaContab to hold the ancestor key and strCtaContabX the full key; creates the
    ''' ancestor when missing and always puts the full key back in strCtaContab.
    ''' </summary>
    Private Sub Verificar_NivelSup()
        Leer_CtaContab()
        If Not bolExisteCnt Then
            ' The row's name, type and nature are swapped out so the ancestor is stored as "ALTA
            ' AUTOMATICA" with blank type and nature, then restored for the row itself.
            strNomX = strNom
            strNom = "ALTA AUTOMATICA"
            strTipX = strTip
            strTip = ""
            strNatX = strNat
            strNat = ""
        End If

        If Not bolExisteCnt Then
            Registrar_Cuenta()
        End If

        If Not bolExisteCnt Then
            strCtaContab = strCtaContabX
            strNom = strNomX
            strTip = strTipX
            strNat = strNatX
        End If
        ' Always restores the full key, whether or not the ancestor existed.
        strCtaContab = strCtaContabX
    End Sub

    ''' <summary>
    ''' Normalizes the UUID flag, builds a positional INSERT with 26 values and runs it on cnnBDCnt3
    ''' through Actualiza_datos3.
    ''' </summary>
    Private Sub Registrar_Cuenta()
        ' Accepts both the raw combo index "1" and an already normalized "S", so repeated calls
        ' for ancestors and the account keep the value stable.
        If strStaUuidX = "1" Or strStaUuidX = "S" Then
            strStaUuidX = "S"
        Else
            strStaUuidX = "N"
        End If
        ' No column list is given, so the values must follow the column order of CntCat exactly:
        ' key, name, type, nature, the zero filler, six zeros, strNul, grouping code, currency,
        ' UUID flag and eleven zeros.
        strCuenta = "INSERT INTO CntCat VALUES (" +
                                          PreparaStr(strCtaContab) + "," +
                                          PreparaStr(strNom) + "," +
                                          PreparaStr(strTip) + "," +
                                          PreparaStr(strNat) + "," +
                                          PreparaStr(modVecCC) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(strNul) + "," +
                                          PreparaStr(strCodAgrX) + "," +
                                          PreparaStr(strMonX) + "," +
                                          PreparaStr(strStaUuidX) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + "," +
                                          PreparaStr(0) + ")"

        dapCuenta.InsertCommand = New SqlCommand(strCuenta, cnnBDCnt3)
        strDatos = strCuenta
        Actualiza_datos3()
        ' Counts every insert issued here, including automatically created parent accounts, so the
        ' final total can exceed the number of CSV rows.
        intAlt = intAlt + 1
    End Sub

    ''' <summary>
    ''' Runs the query in strCuenta and sets bolExisteCnt to True if it returns at least one row; on
    ''' error it shows the message and leaves the flag False.
    ''' </summary>
    Private Sub Leer_CtaCnt()
        Try
            bolExisteCnt = False
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt3)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            ' The reader runs on cnnBDCnt3, the same connection later used for inserts.
            darCuenta = cmdCuenta.ExecuteReader()
            With darCuenta
                If .HasRows Then
                    If .Read Then
                        bolExisteCnt = True
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            ' The reader must be closed here because a SqlConnection normally allows only one open
            ' reader, and the next command on cnnBDCnt3 would fail otherwise.
            If darCuenta IsNot Nothing Then darCuenta.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets up PBar1 to count from 0 to intMax in steps of one and shows the wait cursor.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        Cursor.Current = Cursors.WaitCursor
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Splits one CSV line into fields, honouring quoted fields that contain commas.
    ''' </summary>
    Private Function Dividir_LineaCsv(ByVal strTexto As String) As String()
        Try
            Using prsLinea As New Microsoft.VisualBasic.FileIO.TextFieldParser(New System.IO.StringReader(strTexto))
                prsLinea.SetDelimiters(",")
                prsLinea.HasFieldsEnclosedInQuotes = True
                ' For "001,""Caja, chica"",X" this returns three fields; for an empty line it
                ' returns Nothing, which the caller's Try blocks turn into empty values.
                Return prsLinea.ReadFields()
            End Using
        Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
            ' A malformed quoted line falls back to a plain split on commas, so quotes stay in the
            ' text and quoted commas create extra fields.
            Return Split(strTexto, ",")
        End Try
    End Function

#End Region

#Region " Acciones "

    ''' <summary>
    ''' Hidden entry through the logo: after an access key check and a warning, it picks and counts
    ''' a CSV like Importar_Archivos does but calls Alta_Catalogo, without requiring a parent
    ''' account.
    ''' </summary>
    Private Sub PicLogo_Click(sender As Object, e As EventArgs) Handles PicLogo.Click
        Dim strCve As String = InputBox("Para uso exclusivo de Norvia...", "Clave de acceso...")
        ' The key is computed from the current date, so it changes daily; a mismatch ends the
        ' click with an error message.
        If strCve <> (Now.Year + Now.Month + Now.Day + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The default button is the second one (No), so pressing Enter cancels.
        Respuesta = MessageBox.Show("Este proceso crea el catálogo " + Chr(13) +
                                      "de cuentas de archivo CSV ubicado" + Chr(13) +
                                      "en NorviaDocs\Contabilidad" + Chr(13) + Chr(13) +
                                      "Confirmar...",
                                      "Status", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            opfExplorador.Reset()
            opfExplorador.InitialDirectory = strPathDocs
            opfExplorador.Filter = "txt files (*.csv)|*.csv|All files (*.csv)|*.csv"
            opfExplorador.FilterIndex = 2
            opfExplorador.RestoreDirectory = True

            If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
                stmRuta = opfExplorador.OpenFile()
                If Not (stmRuta Is Nothing) Then
                    strTxt = opfExplorador.FileName.Trim()
                    stmRuta.Close()
                    Cursor.Current = Cursors.WaitCursor
                    Calcular_registros()
                    Cursor.Current = Cursors.Default
                    If intKont = 0 Then
                        Beep()
                        MessageBox.Show("El archivo no tiene registros", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    ' As in Importar_Archivos, one is subtracted for the header line.
                    Respuesta = MessageBox.Show("Desea dar de alta " + (intKont - 1).ToString + " cuentas contables " + Chr(13) + Chr(13) +
                                                  "Confirmar...",
                                                  "Alta de cuentas contables...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                    ' Reset before the question so a No answer reports that no account was
                    ' registered.
                    intAlt = 0
                    If Respuesta = MsgBoxResult.Yes Then
                        Alta_Catalogo()
                    End If

                    If intAlt > 0 Then
                        Beep()
                        MessageBox.Show("Fueron registradas " + intAlt.ToString + " cuentas", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Beep()
                        MessageBox.Show("No se registró ninguna cuenta", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub

#End Region

End Class
End Namespace
