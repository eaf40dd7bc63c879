' Loads one day's point-of-sale sales for the date in dtpFecha and shows per-PLU totals on the
' form's labels. Traer_ventaPdv builds the backup name "BK" plus the date as yyyymmdd plus ".zip",
' and Instalar_VentaPdv fetches that zip by download, local copy or network share. It then unzips
' it and attaches the contained database to the SQL Server through master. Results are summed from
' PdvPag into lblImp, and Borrar_archivosPdv drops the database and deletes the files before and
' after each run. Shared form fields such as strFechaBk, strConecBD, strCnnBDm and mbolErrTransf
' carry state between these routines, so their call order matters. Other routines copy type names
' into CntVta and write or delete five small temp files.
Imports System.Data.SqlClient
Imports System.IO

Namespace TeldeLio
Partial Public Class frmCnt_IntVta
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "
#End Region

    '++ 18-Dic-2012 Nueva clasificacion contable. Rutinas y Proc.
    '++ 31-Ene-2013 Traigo archivo zip del server. Rutinas y Proc.

#Region "Declaración de datos"
    '++++++++++++++++++++ bases de datos y conexiones +++++++++++++++++++++++++++
    ''Definiciones para DataViews.

    Private Sub Carga_lblPlu()
        ' Fills slots 36 to 55 of lblPlu, the exact range Traer_ventaPdv walks when matching PLU
        ' codes.
        lblPlu(36) = lblPlu01P '14 01P
        lblPlu(37) = lblPlu02P
        lblPlu(38) = lblPlu03P '15 03P
        lblPlu(39) = lblPlu04P '16 04P
        lblPlu(40) = lblPlu05P '17 05P
        lblPlu(41) = lblPlu06P '18 06P
        lblPlu(42) = lblPlu07P '19 07P
        lblPlu(43) = lblPlu08P
        lblPlu(44) = lblPlu09P '20 09P
        lblPlu(45) = lblPlu10P '21 10P
        lblPlu(46) = lblPlu11P
        lblPlu(47) = lblPlu12P
        lblPlu(48) = lblPlu13P
        lblPlu(49) = lblPlu14P
        lblPlu(50) = lblPlu15P
        lblPlu(51) = lblPlu16P
        lblPlu(52) = lblPlu17P
        lblPlu(53) = lblPlu18P
        lblPlu(54) = lblPlu19P
        lblPlu(55) = lblPlu20P
    End Sub
#End Region
#Region "Rutinas generales"
    ''' <summary>
    ''' Quotes a value for SQL text by doubling single quotes before wrapping it. Blank or
    ''' whitespace-only input gives the bare word NULL, and "O'Hara " becomes 'O''Hara'. Trimming is
    ''' applied after the replace.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub Msg_Error()
        ' Indexes 0 to 7 of MsgErr hold the validation messages shown to the user.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
#End Region
#Region "Rutinas de Clasificación contable"
    ''' <summary>
    ''' Reads every row of vwTipos into dasTip and davTip, then calls Graba_ClaCnt. A load error is
    ''' only shown, and Graba_ClaCnt still runs.
    ''' </summary>
    Private Sub Grabar_ClasificacionContab()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDOpe)
            dasTip = New DataSet()
            dapTip.Fill(dasTip, "tblTip")
            '++ Si existen datos en la tabla, cargo los controles
            datTip = dasTip.Tables("tblTip")
            If Not dasTip Is Nothing Then
                davTip = New DataView
                davTip = dasTip.Tables("tblTip").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Runs after the Finally, so it works from davTip and dasTip as they were left by the
        ' load.
        Graba_ClaCnt()
    End Sub
    Private Sub Graba_ClaCnt()
        ' Each view row becomes a CntVta number starting at 10: row 0 gives "10" and row 5 gives
        ' "15". The padding only adds zeros when the number has fewer than two digits.
        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables("tblTip").Rows(intI)
                strI = (intI + 10).ToString
                strNum = StrDup(2 - Len(strI), "0") & strI
                strDes = dr1("ades")
                ' The empty Catch means a row that fails is skipped and the loop goes on with the
                ' next one.
                Proceso_grabar()
            Catch ex As Exception
            End Try
        Next
    End Sub
    Private Sub Proceso_grabar()
        Try
            ' Renames the CntVta entry whose number matches strNum to the type description. Both
            ' values pass through PreparaStr.
            strConIntVta = "UPDATE CntVta SET CntVta_Nom = " & PreparaStr(strDes) & " WHERE CntVta_Num = " & PreparaStr(strNum)
            dapConIntVta.UpdateCommand = New SqlCommand(strConIntVta, cnnBDCnt)
            ' Actualiza_datos is handed the statement through strDatos rather than as an argument.
            strDatos = strConIntVta
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapConIntVta.Dispose()
        End Try
    End Sub
#End Region
#Region "Rutinas de Datos Temporales"
    ''' <summary>
    ''' Writes five values to Temp1.dat to Temp5.dat in strPathDocs. Each pairing is made by setting
    ''' strTem and strArch before each Grabar_Temp call.
    ''' </summary>
    Private Sub Crear_Temps()
        ChDir(strPathDocs)
        strTem = "Temp1.dat" '60
        strArch = modPathSvrZalvirioSqlHtp '60
        Grabar_Temp()
        strTem = "Temp2.dat" '61
        strArch = modPathCarpPcHtp '61
        Grabar_Temp()
        strTem = "Temp3.dat" '62
        strArch = modPathCarpSvrZalvirioHtp '62
        Grabar_Temp()
        strTem = "Temp4.dat" '63
        strArch = modArchHtp '63
        Grabar_Temp()
        strTem = "Temp5.dat" '64
        strArch = modTitHtp '64
        Grabar_Temp()
    End Sub
    Private Sub Grabar_Temp()
        Try
            ' Any existing file is deleted first, so the new record is written to a fresh file.
            Kill(strTem)
        Catch ex As Exception
        End Try
        strRegTem.RegTem = strArch
        Try
            ' Opens a random-access file with 128-byte records and writes strRegTem as its first
            ' record. It uses file number 1, so that number must not already be open, and errors
            ' are silently ignored.
            FileOpen(1, strTem, OpenMode.Random, , , 128)
            FilePut(1, strRegTem)
            FileClose(1)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the same five temp files that Crear_Temps writes. Missing files are ignored.
    ''' </summary>
    Private Sub Borrar_Temp()
        ChDir(strPathDocs)
        strTem = "Temp1.dat" '60
        Borra()
        strTem = "Temp2.dat" '61
        Borra()
        strTem = "Temp3.dat" '62
        Borra()
        strTem = "Temp4.dat" '63
        Borra()
        strTem = "Temp5.dat" '64
        Borra()
    End Sub
    Private Sub Borra()
        Try
            Kill(strTem)
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "Rutinas y Proc. para Vta Pdv"
    ''' <summary>
    ''' mCarp chooses both the local backup folder and the matching path segment used after
    ''' modPathUrl for downloads. Any other value leaves the previous paths unchanged.
    ''' </summary>
    Private Sub Traer_ventaPdv()
        Dim decAux As Decimal
        Dim decAux1 As Decimal

        Dim blnForzar As Boolean = True
        Select Case mCarp
            Case "0"
                modPathVenta = "C:\SierraBDBak\Pdv"
                modPathVenta2 = "/SierraBDBak/Pdv"
            Case "1"
                modPathVenta = "C:\JalsaRo\BDBak"
                modPathVenta2 = "/JalsaRo/BDBak"
        End Select
        strFechaBk = dtpFecha.Value.Year & Format(dtpFecha.Value.Month, "00") & Format(dtpFecha.Value.Day, "00")
        modAno = dtpFecha.Value.Year
        strBKaaaammdd = "BK" & strFechaBk & ".zip"
        strBKmmddaaaa = strBKaaaammdd
        strFechag = Format(dtpFecha.Value.Date, "yyyyMMdd")
        ' Connection string to the per-day database BDPdv plus yyyymmdd, with pooling off.
        modstrcnnBDPdv2 = "Data Source=" & modSvrSql & ";" & _
        "User ID=sa;" & _
        "Password=" & modPswSql & ";" & _
        "Initial Catalog=BDPdv" & _
        strFechaBk & _
        ";POOLING=FALSE"

        Instalar_VentaPdv()
        ' Case blnForzar is True, so it catches every failed transfer or attach.
        Select Case mbolErrTransf
            Case False
                Exhibe_ventaPdv()
                ' Totals the amount per PLU in the attached day's PdvPag. Leer_Dav is called next,
                ' and the loop then reads the grouped rows from davPlu2.
                strPlu2 = "SELECT PdvPag_Plu AS aPlu, " & _
                "SUM(PdvPag_Imp) AS aImp " & _
                "FROM   PdvPag " & _
                "GROUP BY PdvPag_Plu"
                Leer_Dav()
                ' Only slots with a title get an amount. A nonzero sum shows as "#,##0.00", so
                ' 1234.5 shows as 1,234.50, and a zero or unreadable sum shows blank.
                For intI = 36 To 55
                    Select Case lblTit(intI).Text <> ""
                        Case True
                            For intJ = 0 To davPlu2.Count - 1
                                If lblPlu(intI).Text = davPlu2(intJ)("aPlu") Then
                                    Try
                                        decSum = davPlu2(intJ)("aImp")
                                    Catch ex As Exception
                                        decSum = 0
                                    End Try
                                    Select Case decSum <> 0
                                        Case True
                                            ' PLU 91101 also gets decCambio added to its sum
                                            ' before display.
                                            If lblPlu(intI).Text = "91101" Then
                                                decSum = decSum + decCambio
                                            End If
                                            lblImp(intI).Text = Format(decSum, "#,##0.00")
                                        Case False
                                            lblImp(intI).Text = ""
                                    End Select
                                End If
                            Next
                        Case False
                            ' Untitled slots are blanked except 55, which the branch below may
                            ' fill.
                            Select Case intI <> 55
                                Case True
                                    lblImp(intI).Text = ""
                            End Select
                    End Select
                Next
                ' Character 27 of modVecCnt enables this step. All PLUs starting with 943 are
                ' summed and divided by 1 + decIvaPor. With a sum of 116, a rate of 0.16 and
                ' decTotal of 500, slot 55 shows 100.00 and slot 9 shows 600.00.
                Select Case Mid$(modVecCnt, 27, 1) = "1"
                    Case True
                        dec943 = 0
                        For intI = 0 To davPlu2.Count - 1
                            Select Case Mid(davPlu2(intI)("aPlu"), 1, 3) = "943"
                                Case True
                                    dec943 = dec943 + CDec(davPlu2(intI)("aImp"))
                            End Select
                        Next
                        decTotal = System.Math.Round(decTotal, 2)
                        dec943 = System.Math.Round(dec943, 2)
                        decAux = dec943 / (1 + decIvaPor)
                        decAux = System.Math.Round(decAux, 2)
                        decAux1 = decTotal + decAux
                        lblImp(55).Text = Format(decAux, "#,##0.00")
                        lblImp(9).Text = Format(decAux1, "#,##0.00")
                    Case False
                End Select
            Case blnForzar
                Beep()
                MessageBox.Show("El servidor no está disponible, o" & Chr(13) & _
                                "no hay conexión por internet, o" & Chr(13) & _
                                "la venta no existe.", _
                                "Error al consultar venta...", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
        ' Runs on success and failure alike, so the attached database and extracted files never
        ' outlive the display.
        Borrar_archivosPdv()
    End Sub
    Private Sub Instalar_VentaPdv()
        strFechaBk = dtpFecha.Value.Year & Format(dtpFecha.Value.Month, "00") & Format(dtpFecha.Value.Day, "00")
        strBKaaaammdd = "BK" & strFechaBk & ".zip"
        strFechag = Format(dtpFecha.Value.Date, "yyyyMMdd")
        ' Clearing first also runs Drop_BD, whose Asignar_conexion call sets strCnnBDm to master.
        ' Adjuntar_BD relies on that value later.
        Borrar_archivosPdv()
        Try
            Kill(mstrPathCnt & "\" & strBKaaaammdd) ' Borra archivo
        Catch ex As Exception
        End Try
        ' With a URL set, the zip is downloaded, and a copy is archived under modPathVenta in the
        ' year folder. If that copy fails, the whole load counts as failed.
        If modPathUrl <> "" Then
            Traer_archivosPdv()
            If Not mbolErrTransf Then
                Try
                    '++ Guarda una copia del zip descargado
                    strFue = mstrPathCnt & "\" & strBKaaaammdd
                    strDes = modPathVenta & "\" & dtpFecha.Value.Year & "\" & strBKaaaammdd
                    FileCopy(strFue, strDes)
                Catch ex As Exception
                    mbolErrTransf = True
                End Try
            End If
        Else
            ' Without a URL, the zip is copied from the local year folder when mSvrRed is empty.
            ' Otherwise it comes from a fixed share path on that machine, using modAno for the
            ' year.
            Select Case mSvrRed '++ Viene del svr zalvirio ctl
                Case ""
                    Try
                        '++ Buscar si existe el archivo zip con la venta del pdv
                        strFue = modPathVenta & "\" & dtpFecha.Value.Year & "\" & strBKaaaammdd
                        strDes = mstrPathCnt & "\" & strBKaaaammdd
                        FileCopy(strFue, strDes)
                        mbolErrTransf = False
                    Catch ex As Exception
                        mbolErrTransf = True
                    End Try
                Case Else
                    Try
                        '++ Buscar si existe el archivo zip del svr zalvirio ctl
                        strFue = "\\" & mSvrRed & "\c\SierraBDBak\Pdv\" & modAno & "\" & strBKaaaammdd
                        strDes = mstrPathCnt & "\" & strBKaaaammdd
                        FileCopy(strFue, strDes)
                        mbolErrTransf = False
                    Catch ex As Exception
                        mbolErrTransf = True
                    End Try
            End Select
        End If
        Select Case mbolErrTransf
            Case False
                Descompacta_BkPdv()
                ' Unzip errors are swallowed inside Descompacta_BkPdv, so the presence of the data
                ' file is what decides success.
                Select Case Dir$(mstrPathCnt & "\BdPdv" & "\BDPdv" & strFechaBk & "_Data.MDF")
                    Case ""
                        Beep()
                        mbolErrTransf = True
                    Case Else
                        mbolErrTransf = False
                End Select
                If Not mbolErrTransf Then
                    strPathPdv = mstrPathCnt & "\BdPdv" '60
                    strBDPdv = "BDPdv" & strFechaBk
                    ' Attaches the extracted data and log files under the per-day name, which the
                    ' connection string in Traer_ventaPdv expects.
                    strConecBD = "EXEC sp_attach_db '" & strBDPdv & "', '" & _
                    strPathPdv & "\" & strBDPdv & "_Data.mdf', '" & _
                    strPathPdv & "\" & strBDPdv & "_Log.ldf'"
                    Adjuntar_BD()
                End If
        End Select
    End Sub
    Private Sub Borrar_archivosPdv()
        ' The zip is deleted by a relative name, so the directory change must come first.
        ChDir(mstrPathCnt)
        strBKaaaammdd = "BK" & strFechaBk & ".zip"
        ' The drop goes through master, and its error when the database is not attached is
        ' ignored.
        strConecBD = "DROP DATABASE BDPdv" & strFechaBk
        Drop_BD()
        Try
            Kill(strBKaaaammdd) ' Borra esta zip descargado
        Catch ex As Exception
        End Try
        Try
            ' Removes the extracted database folder and any Reps folder recursively. Missing
            ' folders are ignored.
            Directory.Delete(mstrPathCnt & "\BdPdv", True) ' True para borrar archivos y directorios
        Catch ex As Exception
        End Try
        Try
            Directory.Delete(mstrPathCnt & "\Reps", True) ' True para borrar archivos y directorios
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Descompacta_BkPdv()
        'Recupera los archivos que se empaquetaron
        ChDir(mstrPathCnt)
        Try
            strZip = mstrPathCnt & "\" & strBKaaaammdd
            ' Extracts all entries under mstrPathCnt, keeping their stored subfolders such as
            ' BdPdv. The archive is closed in Finally even after a failed open.
            ZipForge1.FileName = strZip
            'descomprime archivo y guarda

            ZipForge1.OpenArchive(System.IO.FileMode.Open)

            ZipForge1.BaseDir = mstrPathCnt
            ZipForge1.ExtractFiles("*.*")
        Catch ex As Exception
        Finally
            ZipForge1.CloseArchive()
        End Try
    End Sub
    Private Sub Adjuntar_BD()
        ' strCnnBDm must already point at master. That happens only through Asignar_conexion,
        ' which Drop_BD calls.
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al adjuntar la Base de Datos: " & Chr(13) & ex.Message.ToString, strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
        ' Closed outside the Try, so it also runs after a failed open.
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub
    Private Sub Drop_BD()
        Asignar_conexion()
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub
    Private Sub Asignar_conexion()
        ' Builds two connections: one to the per-day database and one to master, which is used for
        ' attach and drop.
        strBDPdv = "BDPdv" & strFechaBk
        strCnnBD = "Data Source=" & modSvrSql & ";" & _
        "User ID=sa;" & _
        "Password=" & modPswSql & ";" & _
        "Initial Catalog=" & strBDPdv & _
        ";POOLING=FALSE"
        strCnnBDm = "Data Source=" & modSvrSql & ";" & _
        "User ID=sa;" & _
        "Password=" & modPswSql & ";" & _
        "Initial Catalog=master"
    End Sub
    Private Sub ProcesoTraer_archivosPdv()
        Try
            ' Clears any old zip, downloads, and unzips only when the download worked.
            Kill(mstrPathCnt & "\" & strBKaaaammdd) ' Borra el archivo zip que pudiera existir
        Catch ex As Exception
        End Try
        Traer_archivosPdv()
        If mbolErrTransf = True Then Exit Sub
        Descompacta_BkPdv()
    End Sub
    Private Sub Traer_archivosPdv()
        mbolErrTransf = False
        ' strBKmmddaaaa is set equal to strBKaaaammdd in Traer_ventaPdv, so this is the same
        ' yyyymmdd name.
        strFue = modPathUrl & modPathVenta2 & "/" & modAno & "/" & strBKmmddaaaa
        strDes = mstrPathCnt & "\" & strBKmmddaaaa
        Try
            ' No credentials are sent, a progress dialog is shown, the timeout is 500
            ' milliseconds, any existing file is overwritten, and a user cancel raises an error.
            ' Any exception marks the transfer as failed.
            My.Computer.Network.DownloadFile(strFue, strDes, "", "", True, 500, True, FileIO.UICancelOption.ThrowException)
        Catch ex1 As Exception
            mbolErrTransf = True
        End Try

        If mbolErrTransf = True Then

            Try
                ' Removes a partial download so later steps do not find an incomplete zip.
                Kill(strDes)
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region

End Class
End Namespace
