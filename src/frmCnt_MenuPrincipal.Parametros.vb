' Opens the main menu's modal dialogs, loads configuration from the security (cnnBDSEG) and
' accounting (cnnBDCnt) databases into shared mod* variables, checks the machine licence, and
' animates the logo with two timers. Each database reader points a shared connection field at its
' stored connection string, opens it, reads one row into shared command and reader fields, and
' closes everything in Finally. SQL text is built by concatenation, with PreparaStr quoting each
' key. Nombre_Mes and Calcular_UltDia read modMesOpe, which Leer_Parametros fills, so they only
' give a meaningful result after it has run. Actualiza_datos runs whatever statement is already in
' strDatos.
Namespace TeldeLio
Partial Public Class frmCnt_MenuPrincipal
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' The wait cursor is set before the dialog is built so that slow form loading shows as busy.
    ''' ShowDialog blocks until the user closes the dialog. The other menu handlers below follow the
    ''' same pattern with a different form.
    ''' </summary>
    Private Sub mnuAuxCuentas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAuxCuentas.Click

        Cursor.Current = Cursors.WaitCursor
        Dim frmNvoAuxU As New frmCnt_AuxUno
        frmNvoAuxU.ShowDialog()
        ' A form closed after ShowDialog is hidden, not disposed, so Dispose here releases its
        ' window and controls.
        frmNvoAuxU.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuCeCtaCnt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCeCtaCnt.Click

        Cursor.Current = Cursors.WaitCursor
        Dim FrmNvoSatCat As New frmCnt_AltaSatCat
        FrmNvoSatCat.ShowDialog()
        FrmNvoSatCat.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuCeMon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCeMon.Click

        Cursor.Current = Cursors.WaitCursor
        Dim FrmNvoSatMon As New frmCnt_AltaSatMon
        FrmNvoSatMon.ShowDialog()
        FrmNvoSatMon.Dispose()
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub mnuBan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCeBan.Click

        Cursor.Current = Cursors.WaitCursor
        Dim FrmNvoSatBan As New frmCnt_AltaSatBan
        FrmNvoSatBan.ShowDialog()
        FrmNvoSatBan.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuCeMetPag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCeMetPag.Click

        Cursor.Current = Cursors.WaitCursor
        Dim FrmNvoSatMetPag As New frmCnt_AltaSatMetPag
        FrmNvoSatMetPag.ShowDialog()
        FrmNvoSatMetPag.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuAcercaDe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAcercaDe.Click

        Cursor.Current = Cursors.WaitCursor
        ' frmAcercaDe is a field, not a local, so after Dispose it still refers to the disposed
        ' form until it is reassigned.
        frmAcercaDe = New TeldeLio.frmCnt_AcercaDe
        frmAcercaDe.ShowDialog()
        frmAcercaDe.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Looks up the SegAnos row whose key is strClaveAnos and copies its second column (ordinal 1
    ''' of SELECT *, so it depends on the table's column order) into both strVectorAnos and
    ''' modVectorAnos. A missing row only shows a message, and both variables keep their previous
    ''' values.
    ''' </summary>
    Private Sub Leer_VectorAnos()

        Try

            ' The Finally block disposes cnnBDSEG, and disposing a SqlConnection clears its
            ' connection string, so it must be set again before every Open.
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strAnos = "SELECT * FROM SegAnos" & _
                      " WHERE SegAnos_Clave = " & PreparaStr(strClaveAnos.ToString)

            cmdDatos = New SqlClient.SqlCommand(strAnos, cnnBDSEG)
            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows Then
                If darTemp.Read Then
                    strVectorAnos = darTemp.GetString(1)
                    modVectorAnos = strVectorAnos
                Else
                    Windows.Forms.MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
            Else
                Windows.Forms.MessageBox.Show("No existe: " & Err.Number & " " & Err.Description, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            End If

        Catch exc As Exception

            Windows.Forms.MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

        Finally

            cmdDatos.Dispose()
            ' The reader is closed before its connection. darTemp can still be Nothing if the
            ' query failed before ExecuteReader returned.
            If darTemp IsNot Nothing Then darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Runs the statement already placed in strDatos against the security database, so the caller
    ''' must fill strDatos first. Failures are only shown in a message box and are not rethrown, so
    ''' the caller cannot tell whether the update happened.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try

            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()

        Catch exc As Exception

            Windows.Forms.MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

        Finally

            cmdDatos.Dispose() 'Limpiar memoria
            cnnBDSEG.Close()
            cmdDatos.Dispose() 'Limpiar memoria

        End Try

    End Sub
    ''' <summary>
    ''' Turns a value into a SQL literal by doubling single quotes and wrapping the trimmed text in
    ''' quotes, for example "O'Brien " becomes 'O''Brien'. A blank or whitespace-only value becomes
    ''' unquoted NULL, and "col = NULL" is never true under SQL Server's default ANSI_NULLS setting,
    ''' so a blank key finds no row. Passing Nothing throws at Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function
    Private Sub Carga_ParametrosImagenes()

        ' Each file name starts with a backslash, so modPathImag is expected to have no trailing
        ' separator.
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"

    End Sub
    ''' <summary>
    ''' Sets bolExisteLicPc when mLicPc matches one of entries 1 to 10 of modLicMacAdr. When modCnx
    ''' is 1 the check is skipped and the licence counts as present. The loop stops at the first
    ''' match.
    ''' </summary>
    Private Sub Leer_mLicPc()

        bolExisteLicPc = False

        If modCnx <> 1 Then

            ' The comparison reads modLicMacAdr only after this call, and it is read again after
            ' the second call below.
            claLicMacAdr.Licencia_MacAdr()
            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    bolExisteLicPc = True
                    Return
                End If
            Next intI

            ' This is a string comparison, so "6.1" passes, while "5.1" and "10.0" fail because
            ' "1" sorts before "6".
            If strVerSO >= "6" Then
                claLicMacAdrVista.Licencia_MacAdrVista()
                For intI = 1 To 10
                    If modLicMacAdr(intI) = mLicPc Then
                        bolExisteLicPc = True
                        Return
                    End If
                Next intI
            End If
        Else
            bolExisteLicPc = True
        End If

    End Sub
    ''' <summary>
    ''' Reads the SegOpciones row for strUsuarioSistema: the second column is the user's name and
    ''' the third is a string of digit flags. intOpc counts the enabled options by adding the digits
    ''' in the first intMaxOpc positions.
    ''' </summary>
    Private Sub Leer_Opciones()

        Try

            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = " & PreparaStr(strUsuarioSistema.ToString)
            cmdDatos = New SqlClient.SqlCommand(strOpciones, cnnBDSEG)
            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows Then
                If darTemp.Read Then
                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                    intOpc = 0
                    For intI = 1 To intMaxOpc
                        ' Mid past the end of the string returns "", and Val of "" or of a
                        ' non-digit is 0, so a short vector just adds nothing. For example "1011"
                        ' with intMaxOpc = 4 gives 3.
                        intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
                    Next
                Else
                    Windows.Forms.MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
            Else
                intOpc = 0
            End If

        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message.ToString, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally

            cmdDatos.Dispose()
            If darTemp IsNot Nothing Then darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()

        End Try

        ' With no name the user is treated as unregistered and gets 100 zeros. A registered user
        ' with an empty vector also gets 100 zeros, so later Mid lookups on modOpciones return "0"
        ' instead of "".
        If strNombre = "" Then
            bolExisteRegistro = False
            strVectorOpciones = StrDup(100, "0")
        Else
            bolExisteRegistro = True
            If strVectorOpciones = "" Then
                strVectorOpciones = StrDup(100, "0")
            End If
        End If

        modOpciones = strVectorOpciones

    End Sub
    Private Sub Nombre_Mes()

        ' Val turns a padded value such as "03" into 3. Any value outside 1 to 12 leaves modNomMes
        ' unchanged.
        Select Case Val(modMesOpe)
            Case 1
                modNomMes = "Enero"
            Case 2
                modNomMes = "Febrero"
            Case 3
                modNomMes = "Marzo"
            Case 4
                modNomMes = "Abril"
            Case 5
                modNomMes = "Mayo"
            Case 6
                modNomMes = "Junio"
            Case 7
                modNomMes = "Julio"
            Case 8
                modNomMes = "Agosto"
            Case 9
                modNomMes = "Septiembre"
            Case 10
                modNomMes = "Octubre"
            Case 11
                modNomMes = "Noviembre"
            Case 12
                modNomMes = "Diciembre"

        End Select

    End Sub
    ''' <summary>
    ''' Sets modDia to the last day of month modMesOpe in year modAno. Any month outside 1 to 12
    ''' leaves modDia as it was.
    ''' </summary>
    Private Sub Calcular_UltDia()

        Select Case Val(modMesOpe)
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                'Si es fecha de leap year el febrero tiene 29 dias de lo contrario tiene 28
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Loads modVecDia from the second column of the CntInterfase row keyed by strClaveInt. The
    ''' inner Try swallows a failed read, such as a NULL column, so modVecDia silently keeps its
    ''' previous value.
    ''' </summary>
    Private Sub Leer_Interfase()

        Try

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCnt = "SELECT * FROM CntInterfase" & _
                  " WHERE CntInterfase_Clave = " & PreparaStr(strClaveInt)

            cmdCnt = New SqlClient.SqlCommand(strCnt, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strCnt, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try

                        modVecDia = darCnt.GetString(1).Trim


                    Catch exc As Exception
                    End Try

                End If
            End If

        Catch exc As Exception
            Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally

            cmdCnt.Dispose()
            dapCnt.Dispose()

            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Copies the CntPrm row for strClave into many shared variables. bolExisteRegistro becomes
    ''' True only if every read up to the end of the block succeeds. A failure in an unguarded
    ''' column stops the remaining assignments, leaves the later variables as they were, and shows
    ''' one message.
    ''' </summary>
    Private Sub Leer_Parametros()

        Try
            bolExisteRegistro = False

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave)

            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)

            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try

                        modMesOpe = darCnt.GetString(1).Trim

                        ' Left-pads the month to two digits, so "3" becomes "03". A value longer
                        ' than two characters gives StrDup a negative count, which throws, and the
                        ' inner Catch reports it.
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim

                        modVecAud = darCnt.GetString(2).Trim
                        ' Pads the folio to six digits, so 42 becomes "000042".
                        modFolDg = StrDup(6 - Len(darCnt.GetInt32(3).ToString), "0") & darCnt.GetInt32(3).ToString

                        modFolMa = StrDup(6 - Len(darCnt.GetInt32(4).ToString), "0") & darCnt.GetInt32(4).ToString

                        Try
                            ' GetString throws on a NULL column, so each optional text field is
                            ' wrapped in its own Try and falls back to "".
                            modDom = darCnt.GetString(6).Trim

                        Catch exc1 As Exception
                            modDom = ""
                        End Try

                        Try
                            modCol = darCnt.GetString(7).Trim
                        Catch exc_0 As Exception
                            modCol = ""

                        End Try

                        Try
                            modCiu = darCnt.GetString(8).Trim
                        Catch exc_2 As Exception
                            modCiu = ""

                        End Try

                        Try
                            modRfc = darCnt.GetString(9).Trim
                        Catch exc_3 As Exception
                            modRfc = ""
                        End Try

                        'Se crea una copia antes de eliminar los espacios
                        'para la busqueda en el archivo maestro
                        mMetRfc = modRfc

                        If modRfc <> "" Then

                            'se elimina los espacios si tiene
                            strRfc = modRfc
                            ' The value passes through the shared strRfc field: it is loaded
                            ' before the call and read back afterwards.
                            Elimina_Espacios()
                            modRfc = strRfc

                        End If


                        Try
                            modCtaRes = darCnt.GetString(10).Trim
                        Catch exc_4 As Exception
                            modCtaRes = ""
                        End Try


                        ' Columns 25, 27, 30 to 33 and 37 have no fallback, so a NULL in any of
                        ' them aborts the rest of the row.
                        modExhPol = darCnt.GetString(25).Trim

                        Try
                            modCtaAju = darCnt.GetString(26).Trim

                        Catch exc_6 As Exception
                            modCtaAju = ""

                        End Try

                        modPolCheck = darCnt.GetString(27).Trim
                        modVecCnt = darCnt.GetString(37).Trim
                        ' Character 2 of modVecCnt is a flag copied into modStaCnx as "1" or "0".
                        If Mid(modVecCnt, 2, 1) = "1" Then
                            modStaCnx = "1"
                        Else
                            modStaCnx = "0"
                        End If


                        Try
                            strSelCarp = darCnt.GetString(34).Trim
                        Catch exc_7 As Exception

                            strSelCarp = "0"
                        End Try

                        mCarp = strSelCarp

                        ' When character 26 of modVecCnt is "1", fixed backup folders are chosen
                        ' by mCarp, and any value other than "0" or "1" leaves both paths
                        ' unchanged. Otherwise "0" selects the standard paths and any other value
                        ' selects the alternate ones.
                        If Mid(modVecCnt, 26, 1) = "1" Then
                            Select Case mCarp
                                Case "0"
                                    modPathVenta = "C:\SierraBDBak\Pdv"
                                    modPathVenta2 = "/SierraBDBak/Pdv"

                                Case "1"
                                    modPathVenta = "C:\JalsaRo\BDBak"
                                    modPathVenta2 = "/JalsaRo/BDBak"

                            End Select

                        Else

                            If strSelCarp = "0" Then
                                modPathVenta = modPathVentaStd
                                modPathVenta2 = modPathVentaStd2
                            Else

                                modPathVenta = modPathVentaRes
                                modPathVenta2 = modPathVentaRes2
                            End If

                        End If


                        Try
                            modPathUrl = darCnt.GetString(29).Trim
                        Catch exc_8 As Exception
                            modPathUrl = ""

                        End Try


                        modIva = darCnt.GetString(30).Trim
                        modDecIva = darCnt.GetDecimal(31)


                        ' A stored 0 is replaced with 1, so modDecIva is never zero after a
                        ' successful read.
                        If modDecIva = 0 Then
                            modDecIva = 1
                        End If

                        modVecSup = darCnt.GetString(32).Trim
                        modConVta = darCnt.GetString(33).Trim

                        ' These rates default to 16, 11, 0 and 0 when the column is NULL or beyond
                        ' the row's last ordinal, since either case throws.
                        Try
                            mIva0 = darCnt.GetDecimal(42)
                        Catch exx As Exception
                            mIva0 = 16
                        End Try

                        Try
                            mIva1 = darCnt.GetDecimal(43)
                        Catch exx As Exception
                            mIva1 = 11
                        End Try

                        Try
                            mIva2 = darCnt.GetDecimal(44)
                        Catch exx As Exception
                            mIva2 = 0
                        End Try

                        Try
                            mIva3 = darCnt.GetDecimal(45)
                        Catch exx As Exception
                            mIva3 = 0
                        End Try

                        bolExisteRegistro = True


                    Catch exc As Exception

                        Windows.Forms.MessageBox.Show(exc.Message.ToString, "Status", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    End Try
                End If


            End If

        Catch exc As Exception
            Windows.Forms.MessageBox.Show(exc.Message.ToString, "Status", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

        Finally

            cmdCnt.Dispose()
            dapCnt.Dispose()

            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Rotates the PicLogoF image by intIr degrees, adding one degree per tick, and shows the
    ''' result in PicLogo. After 360 degrees the timer stops itself and the angle resets, so each
    ''' activation gives one full turn. The corners are centred on the origin, rotated, and then
    ''' shifted so none is negative.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim newBmp As Bitmap
        Dim newGraphics As Graphics

        strRota = intIr
        intIr = intIr + 1



        ' The source image is copied on every tick and disposed after drawing.
        Dim srcBmp As New Bitmap(PicLogoF.Image)
        Dim destPoints() As Point

        Dim destWid As Single
        Dim destHt As Single
        Dim halfWid As Single
        Dim halfHt As Single

        destWid = srcBmp.Width
        destHt = srcBmp.Height

        destPoints = New Point() {New Point(0, 0), _
            New Point(CInt(destWid), 0), _
            New Point(0, CInt(destHt)), _
            New Point(CInt(destWid), _
                CInt(destHt))}

        Dim xx_i As Long

        ' Translate so the center of the image is at the origin.
        halfWid = destWid / 2
        halfHt = destHt / 2
        For xx_i = 0 To 3
            destPoints(xx_i).X = destPoints(xx_i).X - halfWid
            destPoints(xx_i).Y = destPoints(xx_i).Y - halfHt
        Next xx_i

        ' Rotate.
        Dim theta As Single
        Dim sinTheta As Single
        Dim cosTheta As Single
        Dim X As Single
        Dim Y As Single

        theta = (Single.Parse(strRota) * Math.PI / 180)
        sinTheta = CSng(Math.Sin(theta))
        cosTheta = CSng(Math.Cos(theta))

        For xx_i = 0 To 3
            X = CSng(destPoints(xx_i).X)
            Y = CSng(destPoints(xx_i).Y)
            destPoints(xx_i).X = CInt(X * cosTheta + Y * sinTheta)
            destPoints(xx_i).Y = CInt(-X * sinTheta + Y * cosTheta)
        Next xx_i

        ' Translate so X >= 0 and Y >= 0 for all corners.
        Dim xmin, ymin As Single
        xmin = destPoints(0).X
        ymin = destPoints(0).Y
        For xx_i = 1 To 3
            If xmin > destPoints(xx_i).X Then _
                xmin = destPoints(xx_i).X
            If ymin > destPoints(xx_i).Y Then _
                ymin = destPoints(xx_i).Y
        Next xx_i
        For xx_i = 0 To 3
            destPoints(xx_i).X = destPoints(xx_i).X - xmin
            destPoints(xx_i).Y = destPoints(xx_i).Y - ymin
        Next xx_i

        ' Create the result Bitmap and Graphics objects.
        newBmp = New Bitmap(CInt(-2 * xmin), CInt(-2 * ymin))
        newGraphics = Graphics.FromImage(newBmp)
        ' DrawImage with a point array takes only the upper-left, upper-right and lower-left
        ' corners, so the fourth point is dropped.
        ReDim Preserve destPoints(2)
        newGraphics.DrawImage(srcBmp, destPoints)
        newGraphics.Dispose()
        srcBmp.Dispose()

        Dim oldImg As Image = PicLogo.Image
        PicLogo.Image = newBmp
        ' The previous frame is disposed so that a new bitmap does not leak on every tick. The
        ' PicLogoF source is excluded because it is still needed.
        If oldImg IsNot Nothing AndAlso oldImg IsNot PicLogoF.Image Then oldImg.Dispose()

        If intIr > 360 Then
            Timer1.Enabled = False
            intIr = 1
        End If


    End Sub

    ''' <summary>
    ''' Counts ticks and starts the rotation when intJr reaches intSegundos. Because the count
    ''' restarts at 1, later rotations begin every intSegundos − 1 ticks; for example intSegundos =
    ''' 10 gives one every 9 ticks.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        intJr = intJr + 1

        If intJr = intSegundos Then
            Timer1.Enabled = True
            intJr = 1
        End If

    End Sub

    ''' <summary>
    ''' Tests whether the security database can be opened. It returns "" on success or when the
    ''' connection is already open, and otherwise returns the error text. The Finally block closes
    ''' and disposes the connection either way, so the test never leaves it open. The optional
    ''' parameters are not read.
    ''' </summary>
    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDSEG.State <> ConnectionState.Open Then
            Try
                cnnBDSEG.ConnectionString = modstrCnnBDSEG
                cnnBDSEG.Open()
                Return ""
            Catch exc As Exception
                ' The message names the connection's Database, which comes from the connection
                ' string set just above.
                Windows.Forms.MessageBox.Show("No puede abrir la Base de Datos " & vbCr & cnnBDSEG.Database, "Error...", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Return exc.Message
            Finally
                cnnBDSEG.Close()
                cnnBDSEG.Dispose()
            End Try
        End If
        Return ""

    End Function

    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch exc As Exception
                Windows.Forms.MessageBox.Show(exc.Message, "Error...", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

                Return exc.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""

    End Function
    Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        ' mcnxPdv is reset first, so it is 1 only when this call actually opened the connection.
        ' It stays 0 after a failure or when the connection was already open.
        mcnxPdv = 0

        If cnnBDPdv.State <> ConnectionState.Open Then

            Try
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()
                mcnxPdv = 1

                Return ""
            Catch exc As Exception
                Windows.Forms.MessageBox.Show(exc.Message, "Error...", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Return exc.Message
            Finally
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try
        End If
        Return ""

    End Function

    Public Function PruebaConexion_BDNom(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDNom.State <> ConnectionState.Open Then
            Try
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()
                Return ""
            Catch exc As Exception

                ' Unlike the other tests, this one shows no message, so the caller must report the
                ' returned text itself.
                Return exc.Message

            Finally
                cnnBDNom.Close()
                cnnBDNom.Dispose()
            End Try
        End If
        Return ""

    End Function


End Class
End Namespace
