' Loads licensing and credential data from encrypted fixed-width text files into form-level
' fields, checks the licence status, and records per-PC usage in an authorization database. It
' also applies a schema update, reads command-line switches, appends to a log, and restores the
' previous day's point-of-sale backup as an attached database. Methods pass data through shared
' fields rather than parameters. A caller sets strVersion or strConecBD, then calls the executor,
' and reads bolError or mbolErrTransf afterwards. Instalar_VentaPdv drives the restore in this
' order: clear old files, fetch the zip, extract it, then attach.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Management
Imports System.Text
Imports System.Security.Cryptography

Namespace TeldeLio
Partial Public Class frmCnt_MenuPrincipal

    Inherits System.Windows.Forms.Form
#Region "Variables"
    '------------- Base de datos

    '--------------------------------

    '------------- Base de datos

#End Region 'Variables

#Region "Busqueda Licencia"

    '0---------------- Lee: SSkey.key
    Private Sub Leer_Licencia_SSkey()

        ' The key file name is "SS" plus the licence key plus ".key" inside modPathLics, so a key
        ' AB12 with a licence path C:\Lic opens C:\Lic\SSAB12.key.
        strClaveLicencia = modClaveLicencia
        strLicencia = modPathLics & "\SS" & strClaveLicencia & ".key"

        Try
            '----------Lee la licencia de sierra-spider
            objStreamReader = New System.IO.StreamReader(strLicencia)
            ' Only the first line is read. It is decrypted and then sliced by fixed 1-based
            ' positions with Mid, so field offsets must match the layout used to write the file.
            strLinea = objStreamReader.ReadLine
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString

            ' Layout by position: 1–6 licence, 7–86 fiscal name, 87–94 code, 95–102 key, 103–152
            ' authorizations, 153–202 trial status, 203–702 trial data, 703–704 and 705–706
            ' counters.
            strLicenciaSS = Mid(strLinea, 1, 6).Trim
            mLic = strLicenciaSS
            strNombreFiscalSS = Mid(strLinea, 7, 80).Trim
            strCodigoSS = Mid(strLinea, 87, 8).Trim
            strClaveSS = Mid(strLinea, 95, 8).Trim
            strAutorizacionesSS = Mid(strLinea, 103, 50).Trim
            strStatusPruebaSS = Mid(strLinea, 153, 50).Trim
            strFechaPruebaSS = Mid(strLinea, 203, 500).Trim
            strNumeroAutSS = Mid(strLinea, 703, 2).Trim
            strNumeroStaSS = Mid(strLinea, 705, 2).Trim

            ' Positions 707–709 hold modCnr and 710–715 the PC licence. Several fields are copied
            ' into two variables each, so both copies start with the same value.
            mLicAutPc = Mid(strLinea, 710, 6).Trim
            modLicPc = Mid(strLinea, 710, 6).Trim
            modAutorizaciones = Mid(strLinea, 103, 50).Trim
            modAutorizacionesDemo = Mid(strLinea, 153, 50).Trim
            modCnr = Mid(strLinea, 707, 3).Trim

            mCod = Mid(strLinea, 87, 8).Trim
            mCve = Mid(strLinea, 95, 8).Trim

            ' mExisteLicSs becomes True only when the whole file was read and sliced without an
            ' exception.
            objStreamReader.Close()
            mExisteLicSs = True

        Catch exc As Exception
            ' On failure, fields assigned before the exception keep their new values, while
            ' mExisteLicSs reports that the licence is missing.
            mExisteLicSs = False
            MessageBox.Show(exc.Message.ToString, "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub '0---------------- Lee: SSkey.key
    '0---------------- Lee: Tabla de versiones del Operativo
    Private Sub Leer_TablaVersionOpe()

        Try
            ' The default of 100 "0" characters makes the count below come out as 0 when the query
            ' fails or returns no rows.
            strVectorOpe = StrDup(100, "0")
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strVersion = "SELECT * " & _
             "FROM OpeVersion"
            cmdVersion = New SqlCommand(strVersion, cnnBDOpe)
            ' Only the first column of the first row is used, as a string of version flags.
            darVersion = cmdVersion.ExecuteReader
            If darVersion.HasRows Then
                If darVersion.Read Then
                    bolError = False
                    strVectorOpe = darVersion.GetString(0).Trim
                End If
            End If

        Catch exc As Exception
            ' bolError is left unchanged when the query succeeds but returns no rows.
            bolError = True
        Finally
            cmdVersion.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        '-----------Cuenta las versiones hasta donde esta actualizado el sistema operativo
        intVerOpe = 0
        ' Counts the "1" flags in the first 100 positions, so "1110" gives intVerOpe = 3. Mid past
        ' the end returns "", so shorter strings are fine.
        For intI = 1 To 100
            If Mid(strVectorOpe, intI, 1) = "1" Then
                intVerOpe = intVerOpe + 1
            End If
        Next

    End Sub '0---------------- Lee: Tabla de versiones del Operativo

#End Region 'Busqueda Licencia

    ''' <summary>
    ''' Normalises strRfc for use as a file or folder name. Spaces, hyphens, dots, commas and
    ''' apostrophes are removed first, then the characters Windows forbids in file names become
    ''' spaces, so "AB-C/12" ends as "ABC 12".
    ''' </summary>
    Private Sub Elimina_Espacios()
        Try
            strRfc = Replace(strRfc, "   ", "")
            strRfc = Replace(strRfc, "  ", "")
            strRfc = Replace(strRfc, " ", "")
            strRfc = Replace(strRfc, "-", "")
            strRfc = Replace(strRfc, ".", "")
            strRfc = Replace(strRfc, ",", "")
            strRfc = Replace(strRfc, "'", "")
            strRfc = Replace(strRfc, "\", " ")
            strRfc = Replace(strRfc, "/", " ")
            strRfc = Replace(strRfc, ":", " ")
            strRfc = Replace(strRfc, "*", " ")
            strRfc = Replace(strRfc, "?", " ")
            strRfc = Replace(strRfc, "<", " ")
            strRfc = Replace(strRfc, ">", " ")
            strRfc = Replace(strRfc, "|", " ")
            strRfc = Replace(strRfc, Chr(34), " ")
        Catch ex As Exception
        End Try

    End Sub

#Region "Busqueda de archivos *.dat"


    '------Lee el archivo de autentifica de Sierra-Spider
    Private Sub Leer_SsDat()
        '---- Borra las variables
        mPswUsr = ""
        mPswDoc = ""
        mPswSft = ""
        mPswUti = ""
        mPswSql = ""
        mPswLic = ""

        ' The credentials file sits at strPF plus strDirUti, and it is decrypted and sliced like
        ' the licence file.
        strVerSft = strPF & strDirUti & "ss.dat"
        Try
            objStreamReader = New System.IO.StreamReader(strVerSft)
            strLinea = objStreamReader.ReadLine
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString
            ' Nine 10-character fields in a row, at positions 1, 11, 21 and so on up to 81. Each
            ' is trimmed, so padding spaces are dropped.
            mPswUsr = Mid(strLinea, 1, 10).Trim
            mPswDoc = Mid(strLinea, 11, 10).Trim
            mPswSft = Mid(strLinea, 21, 10).Trim
            mPswUti = Mid(strLinea, 31, 10).Trim
            mPswSql = Mid(strLinea, 41, 10).Trim
            mPswBd = Mid(strLinea, 51, 10).Trim
            mPswSrv = Mid(strLinea, 61, 10).Trim
            mPswLic = Mid(strLinea, 71, 10).Trim
            mFecVal = Mid(strLinea, 81, 10).Trim

            mstrPathSvrSqlSft = "http://" & mPswUsr & ":" & mPswSft & "@" & mSvr
            mstrUrl = "http://" & mPswUsr & ":" & mPswDoc & "@" & mSvr

            objStreamReader.Close()
        Catch exc As Exception
        End Try

    End Sub

#End Region 'Busqueda de archivos *.dat

    ''' <summary>
    ''' bolError starts True and is cleared only when a licence row is found. The query relies on
    ''' cnnBDAut already being open, and any failure is swallowed, leaving bolError True.
    ''' </summary>
    Private Sub Leer_StatusActivo()
        bolError = True
        ' 1433 is the default SQL Server port, appended with the comma syntax SQL Server uses for
        ' server,port.
        strSvrSqlCnx = mSvr & ",1433"

        Try
            strLic = "SELECT * " & _
             "FROM AutLicencias " & _
             "WHERE AutLicencias_Cve = " & PreparaStr(modClaveLicencia & modLicPc)

            cmdLic = New SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader
            If darLic.HasRows Then
                If darLic.Read Then
                    Try
                        ' The status is the second column read as a 16-bit integer. A null or a
                        ' different type makes it "0".
                        mSta = darLic.GetInt16(1).ToString
                    Catch ex As Exception
                        mSta = "0"
                    End Try
                    bolError = False
                End If
            End If

        Catch exc As Exception
        Finally
            cmdLic.Dispose()
            dapLic.Dispose()
            darLic.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Keeps one AutUso row per licence, PC and system code. It inserts the row on first use and
    ''' refreshes its timestamp on later uses.
    ''' </summary>
    Private Sub Verificar_Uso()

        bolExisteUso = False
        Try
            strLic = "SELECT * FROM AutUso" & _
                " WHERE AutUso_LicZalvirio = " & PreparaStr(modClaveLicencia) & _
                " AND AutUso_LicPc = " & PreparaStr(modLicPc) & _
                " AND AutUso_Sis = " & PreparaStr(strSisX)
            cmdLic = New SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader
            If darLic.HasRows Then
                If darLic.Read Then
                    bolExisteUso = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdLic.Dispose()
            dapLic.Dispose()
            darLic.Close()
        End Try

        ' An error during the lookup leaves bolExisteUso False, so that case falls through to the
        ' insert.
        Select Case bolExisteUso
            Case Is = False
                ' Values are licence, PC, system and a "yyyyMMdd HH:mm:ss" timestamp, in the
                ' table's column order, since no column list is given.
                Try
                    'Graba en AutUso
                    strLic = "INSERT INTO AutUso VALUES (" & _
                        PreparaStr(modClaveLicencia) & "," & _
                        PreparaStr(modLicPc) & "," & _
                        PreparaStr(strSisX) & "," & _
                        PreparaStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString) & ")"
                    dapLic.InsertCommand = New SqlCommand(strLic, cnnBDAut)
                    cmdLic = New SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch ex As Exception
                Finally
                    dapLic.Dispose()
                End Try
            Case Is = True
                Try
                    ' Only the timestamp changes, and the WHERE clause uses the same three-part
                    ' key as the lookup.
                    strLic = "UPDATE AutUso SET AutUso_Fec = " & PreparaStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString) & _
                        " WHERE AutUso_LicZalvirio = " & PreparaStr(modClaveLicencia) & _
                        " AND AutUso_LicPc = " & PreparaStr(modLicPc) & _
                        " AND AutUso_Sis = " & PreparaStr(strSisX)
                    dapLic.UpdateCommand = New SqlCommand(strLic, cnnBDAut)
                    cmdLic = New SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch ex As Exception
                    dapLic.Dispose()
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Each statement runs on its own through Actualiza_BDCnt, and a failure only sets bolError. A
    ''' second run therefore fails the CREATE TABLE quietly but still drops and recreates the view.
    ''' </summary>
    Private Sub Verifica_version()

        strVersion = "CREATE TABLE CntCatAdi (" & _
            "CntCatAdi_Cta char(19) NOT NULL, " & _
            "CntCatAdi_PreMes01 decimal(18, 2), " & _
            "CntCatAdi_PreMes02 decimal(18, 2), " & _
            "CntCatAdi_PreMes03 decimal(18, 2), " & _
            "CntCatAdi_PreMes04 decimal(18, 2), " & _
            "CntCatAdi_PreMes05 decimal(18, 2), " & _
            "CntCatAdi_PreMes06 decimal(18, 2), " & _
            "CntCatAdi_PreMes07 decimal(18, 2), " & _
            "CntCatAdi_PreMes08 decimal(18, 2), " & _
            "CntCatAdi_PreMes09 decimal(18, 2), " & _
            "CntCatAdi_PreMes10 decimal(18, 2), " & _
            "CntCatAdi_PreMes11 decimal(18, 2), " & _
            "CntCatAdi_PreMes12 decimal(18, 2), " & _
            "CntCatAdi_PreMesAnu decimal(18, 2), " & _
            "CntCatAdi_CenNeg int, " & _
            "PRIMARY KEY (CntCatAdi_Cta))"
        ' Sets up a 12-month plus annual budget table per account, keyed on the 19-character
        ' account.
        Actualiza_BDCnt()
        ' The view is dropped before being recreated so it matches the table's columns. If the
        ' view does not exist, the drop fails quietly and the create still runs.
        strVersion = "DROP VIEW vwCatAdi"
        Actualiza_BDCnt()
        strVersion = "CREATE VIEW vwCatAdi AS SELECT " & _
            "CntCatAdi_Cta AS aCta, " & _
            "CntCatAdi_PreMes01 AS aAdi01, " & _
            "CntCatAdi_PreMes02 AS aAdi02, " & _
            "CntCatAdi_PreMes03 AS aAdi03, " & _
            "CntCatAdi_PreMes04 AS aAdi04, " & _
            "CntCatAdi_PreMes05 AS aAdi05, " & _
            "CntCatAdi_PreMes06 AS aAdi06, " & _
            "CntCatAdi_PreMes07 AS aAdi07, " & _
            "CntCatAdi_PreMes08 AS aAdi08, " & _
            "CntCatAdi_PreMes09 AS aAdi09, " & _
            "CntCatAdi_PreMes10 AS aAdi10, " & _
            "CntCatAdi_PreMes11 AS aAdi11, " & _
            "CntCatAdi_PreMes12 AS aAdi12, " & _
            "CntCatAdi_PreMesAnu AS aAdiAnu, " & _
            "CntCatAdi_CenNeg AS aCenNeg " & _
            "FROM CntCatAdi"
        Actualiza_BDCnt()


    End Sub

    ''' <summary>
    ''' Runs whatever strVersion currently holds against modstrcnnBDCnt, opening and closing the
    ''' connection each time, so bolError reflects only the last statement.
    ''' </summary>
    Private Sub Actualiza_BDCnt()

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdVersion = New SqlCommand(strVersion, cnnBDCnt)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDCnt)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch exc As Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

#Region "Rutinas para captura de resolucion de Pantalla"

    ''' <summary>
    ''' Argument 0 is the executable path, so user switches start at index 1, and any beyond the
    ''' second are ignored.
    ''' </summary>
    Private Sub Leer_mMet() 'modMet()
        If Environment.GetCommandLineArgs.Count = 1 Then
            mMet = 0
        Else
            For intArg As Integer = 1 To Environment.GetCommandLineArgs.Count - 1
                Select Case intArg
                    Case Is = 1
                        Try
                            ' PadLeft(1, "0") only changes an empty argument, turning "" into "0"
                            ' and thus mMet = 0. Non-numeric text fails CInt and also gives 0.
                            mMet = CInt(Environment.GetCommandLineArgs(intArg).PadLeft(1, "0"c))
                        Catch ex As Exception
                            mMet = 0
                        End Try
                    Case Is = 2
                        Try
                            ' Likewise, an empty second argument becomes "1".
                            mMetPp = (Environment.GetCommandLineArgs(intArg).PadLeft(1, "1"c))
                        Catch ex As Exception
                            mMetPp = ""
                        End Try
                End Select
            Next intArg
        End If

    End Sub

#End Region 'Rutinas para captura de resolucion de Pantalla

#Region "Reporta error"

    ''' <summary>
    ''' Appends strMsgLog with a timestamp such as "05-MAR-…  14:02:11  "; the month abbreviation is
    ''' upper-cased.
    ''' </summary>
    Private Sub Grabar_ErrLog()

        Dim objStreamWriter As System.IO.StreamWriter
        ' The first two characters of the current directory are its drive, for example "C:", so
        ' the log lives on the current drive. True opens the file for appending.
        objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Bitacora_Cnt.log", True)
        objStreamWriter.WriteLine(Format$(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
        objStreamWriter.Close()

    End Sub

#End Region 'Reporta error

#Region "Instala VentaPdv"


    ''' <summary>
    ''' Restores the point-of-sale backup dated one day before today, named BK plus yyyyMMdd plus
    ''' .zip, into mstrPathCnt and attaches it as BDPdv plus the same date.
    ''' </summary>
    Private Sub Instalar_VentaPdv()

        '@    PASO 1: Baja los archivos de sierra-docs
        datFecha = Today.AddDays(-1)
        strFechaBk = Format(datFecha, "yyyyMMdd").ToString
        modAno = datFecha.Year.ToString
        strBKaaaammdd = "BK" & strFechaBk & ".zip"
        strBKmmddaaaa = strBKaaaammdd
        strFechag = Format(datFecha, "yyyyMMdd")

        modstrcnnBDPdv2 = "Data Source=" & modSvrSql & ";" & _
         "User ID=sa;" & _
         "Password=" & modPswSql & ";" & _
         "Initial Catalog=BDPdv" & strFechaBk & ";" & _
         "POOLING=FALSE"

        ' Earlier copies of that day's database, zip and extracted folders are removed first, so
        ' stale files do not mix with the new ones.
        Borrar_archivosPdv()

        'Borra archivo Bk
        Try
            Kill(mstrPathCnt & "\" & strBKaaaammdd)
        Catch ex As Exception
        End Try

        ' The source is chosen in this order: download when modPathUrl is set, otherwise the local
        ' archive folder when mSvrRed is empty, otherwise the c share on mSvrRed.
        If modPathUrl <> "" Then
            Traer_archivosPdv()
            If mbolErrTransf = False Then
                'Copia al directorio Ventas Pdv

                Try
                    strFue = mstrPathCnt & "\" & strBKaaaammdd
                    ' After a download, the zip is also stored in the yearly folder under
                    ' modPathVenta.
                    strDes = modPathVenta & "\" & datFecha.Year & "\" & strBKaaaammdd
                    FileCopy(strFue, strDes)
                Catch ex As Exception
                    mbolErrTransf = True
                End Try
            End If
        Else

            Select Case mSvrRed
                Case Is = ""
                    'Copia al directorio Ventas Pdv

                    Try
                        strFue = modPathVenta & "\" & datFecha.Year & "\" & strBKaaaammdd
                        strDes = mstrPathCnt & "\" & strBKaaaammdd
                        FileCopy(strFue, strDes)
                        mbolErrTransf = False
                    Catch ex As Exception
                        mbolErrTransf = True
                    End Try
                Case Else
                    Try
                        ' Network path: \\server\c\SierraBDBak\Pdv\year\file, where the year comes
                        ' from the backup date.
                        strFue = "\\" & mSvrRed & "\c\SierraBDBak\Pdv\" & modAno & "\" & strBKaaaammdd
                        strDes = mstrPathCnt & "\" & strBKaaaammdd
                        FileCopy(strFue, strDes)
                        mbolErrTransf = False
                    Catch ex As Exception
                        mbolErrTransf = True
                    End Try

            End Select

        End If

        ' The restore continues only when some source delivered the zip.
        If mbolErrTransf = False Then
            Descompacta_BkPdv()

            ' The extracted data file is checked for by its expected name. If it is absent, for
            ' example because extraction was refused, the restore is marked failed with a beep.
            If Dir$(mstrPathCnt & "\BdPdv\BDPdv" & strFechaBk & "_Data.MDF") = "" Then
                Beep()
                mbolErrTransf = True
            Else
                mbolErrTransf = False

                strPathPdv = mstrPathCnt & "\BdPdv"
                strBDPdv = "BDPdv" & strFechaBk
                ' Attaches the extracted data and log files under the dated database name.
                strConecBD = "EXEC sp_attach_db '" & strBDPdv & "', '" & strPathPdv & "\" & strBDPdv & "_Data.mdf', '" & strPathPdv & "\" & strBDPdv & "_Log.ldf'"
                Adjuntar_BD()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Downloads the day's zip from modPathUrl plus modPathVenta2 plus year plus file name into
    ''' mstrPathCnt.
    ''' </summary>
    Private Sub Traer_archivosPdv()
        'Copia los archivos desde sierra srv

        mbolErrTransf = False

        strFue = modPathUrl & modPathVenta2 & "/" & modAno & "/" & strBKmmddaaaa
        strDes = mstrPathCnt & "\" & strBKmmddaaaa

        Try
            'Copia del ftp a la carpeta de box de venta
            My.Computer.Network.DownloadFile(strFue, strDes, "", "", True, 500, True, FileIO.UICancelOption.ThrowException)
        Catch ex As Exception
            mbolErrTransf = True
        End Try

        'Borra archivo 
        If mbolErrTransf = True Then
            ' A partial download is deleted so it is not mistaken for a good backup.
            Try
                Kill(strDes)
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub Borrar_archivosPdv()

        'Borra carpetas 
        ChDir(mstrPathCnt)

        strBKaaaammdd = "BK" & strFechaBk & ".zip"

        ' Dropping the dated database releases its attached files, so the BdPdv folder delete can
        ' succeed. When no such database exists, Drop_BD ignores the error.
        strConecBD = "DROP DATABASE BDPdv" & strFechaBk

        Drop_BD()

        'Borra archivo Bk
        Try
            Kill(strBKaaaammdd)
        Catch ex As Exception
        End Try

        'Borra archivo bdpdv
        Try
            ' Folders are deleted recursively, and a missing folder is ignored.
            System.IO.Directory.Delete(mstrPathCnt & "\BdPdv", True)
        Catch ex As Exception
        End Try


        'Borra archivo reps
        Try
            System.IO.Directory.Delete(mstrPathCnt & "\Reps", True)
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Extracts the zip into mstrPathCnt only after every entry has been checked to land inside
    ''' that folder. The archive is closed in all cases.
    ''' </summary>
    Private Sub Descompacta_BkPdv()
        'Descompacta BK

        ChDir(mstrPathCnt)

        Try
            strZip = mstrPathCnt & "\" & strBKaaaammdd
            ZipForge1.FileName = strZip
            ZipForge1.OpenArchive(System.IO.FileMode.Open)
            ZipForge1.BaseDir = mstrPathCnt
            ' This must run after OpenArchive, because it walks the open archive's entries.
            If Entradas_DentroDeBase(mstrPathCnt) Then
                ZipForge1.ExtractFiles("*.*")
            End If
        Catch ex As Exception
        Finally
            ZipForge1.CloseArchive()

        End Try

    End Sub

    ''' <summary>
    ''' Returns False as soon as any entry's stored path plus file name resolves outside strBase,
    ''' and True otherwise, including for an empty archive.
    ''' </summary>
    Private Function Entradas_DentroDeBase(ByVal strBase As String) As Boolean
        ' The trailing separator keeps a sibling folder such as C:\CntOld from passing the prefix
        ' test for C:\Cnt.
        Dim strRaiz As String = System.IO.Path.GetFullPath(strBase).TrimEnd(System.IO.Path.DirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
        Dim itmArchivo As New ComponentAce.Compression.Archiver.ArchiveItem()
        If ZipForge1.FindFirst("*.*", itmArchivo) Then
            Do
                ' GetFullPath collapses ".." segments, so with base C:\Cnt an entry "..\Win\a.dll"
                ' becomes C:\Win\a.dll and fails the prefix test.
                Dim strRuta As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(strRaiz, System.IO.Path.Combine(itmArchivo.StoredPath, itmArchivo.FileName)))
                If Not strRuta.StartsWith(strRaiz, StringComparison.OrdinalIgnoreCase) Then
                    Return False
                End If
            Loop While ZipForge1.FindNext(itmArchivo)
        End If
        Return True
    End Function

#Region "------- ADJUNTAR BASES DE DATOS"

    ''' <summary>
    ''' Runs strConecBD on strCnnBDm. It relies on strCnnBDm having been set earlier, during
    ''' Instalar_VentaPdv by Drop_BD via Borrar_archivosPdv, and it reports any failure in a message
    ''' box.
    ''' </summary>
    Private Sub Adjuntar_BD()

        cnnBD.ConnectionString = strCnnBDm

        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al adjuntar la Base de Datos: " & Chr(13) & exc.Message.ToString, strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

        ' The connection is closed outside the Try, after the command is disposed.
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    ''' <summary>
    ''' Asignar_conexion is called first to set up strCnnBDm before the drop runs.
    ''' </summary>
    Private Sub Drop_BD()
        Asignar_conexion()
        cnnBD.ConnectionString = strCnnBDm

        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
        Finally
            cmdDatos.Dispose()
        End Try

        cnnBD.Close()
        cnnBD.Dispose()
    End Sub


#End Region 'Base de Datos


#End Region 'Pdv


End Class
End Namespace
