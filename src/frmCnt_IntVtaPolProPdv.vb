' Fetches one day's point-of-sale backup archive, attaches its database to SQL Server, and turns
' aggregate queries on it into the amounts of the shared array modImpIntVta: sales, tax,
' super-category groups, payment types and configured PLU codes. A run starts from the toolbar or,
' when mMet is 2, from Load, and the form closes afterwards. Inicializar_variables runs first.
' Traer_ventaPdv then calls Instalar_VentaPdv to fetch, extract and attach, Exhibe_ventaPdv to
' compute totals, and Borrar_archivosPdv to drop and delete. The steps share form fields rather
' than parameters: strFechaBk names the archive and database, strPlu2 and davPlu2 carry each query
' and its rows, and mbolErrTransf and mdecTotal decide whether later steps run.
Imports System.IO
Imports System.Data.SqlClient
Imports ComponentAce.Compression.Archiver
Imports ComponentAce.Compression.ZipForge

Namespace TeldeLio
Public Class frmCnt_IntVtaPolProPdv
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBD As New SqlConnection
    Dim cnnBDPlu As New SqlConnection
    Dim cnnBDPlu2 As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim dapCnt As New SqlDataAdapter
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim dapPlu As New SqlDataAdapter
    Dim cmdPlu As New SqlCommand
    Dim darPlu As SqlDataReader
    Dim dasPlu As New DataSet
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    Dim strPlu As String
    Dim dapPlu2 As New SqlDataAdapter
    Dim cmdPlu2 As New SqlCommand
    Dim darPlu2 As SqlDataReader
    Dim dasPlu2 As New DataSet
    Dim davPlu2 As New DataView
    Dim datPlu2 As New DataTable
    Dim strPlu2 As String
    Dim strPrm As String
    Dim cmdDatos As New SqlCommand
    Dim strDatos As String
    Dim cmdSum As New SqlCommand
    Dim strSum As String
    Dim MsgErr(10) As String
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strI As String
    Dim strTit As String
    ''' <summary>
    ''' Upper bound for Carga_Titulos, which reads account rows 01 to 55 when the form loads.
    ''' Calcula_registros overwrites it with a line count, which then also becomes the progress bar
    ''' maximum.
    ''' </summary>
    Dim intMax As Integer = 55
    ''' <summary>
    ''' PLU codes read by Leer_Registro. Only indexes 36 to 55 are filled and used, matching the
    ''' modImpIntVta slots with the same numbers.
    ''' </summary>
    Dim PluC(55) As String
    ''' <summary>
    ''' Per-slot PLU amounts summed from PdvPag in Traer_ventaPdv. Inicializar_variables must zero
    ''' them before each run because the sums are accumulated with +=.
    ''' </summary>
    Dim PluI(55) As Decimal
    Dim intP As Integer
    Dim intPR As Integer
    Dim intPM As Integer
    Dim strRegTem As RegistroTem
    Dim strMensaje As String
    Dim strOrder As String = "order.que"
    Dim strPosb As String = "pos-b"
    Dim strPosbxxx As String = "pos-b.xxx"
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    Dim strOrder1 As String = "order1.que"
    ''' <summary>
    ''' Placeholder name. Traer_ventaPdv replaces it with BKyyyyMMdd.zip before Traer_archivosPdv
    ''' uses it to build the download path.
    ''' </summary>
    Dim strBKmmddaaaa As String = "BKddmmaaaa.zip"
    Dim strBKmmddaa As String = "BKddmmaa.zip"
    ''' <summary>
    ''' Takes the drive part of the current directory at the moment the form is created, so D:
    ''' becomes D:\SierraDocs. Later ChDir calls do not change this value.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"

    Dim strPposb As String = "ppos-b"
    Dim strRpt As String = "Rpt.txt"
    Dim strPathPos As String = "\Pos"
    Dim strFue As String
    Dim strDes As String
    Dim strLinea As String
    Dim strClientes As String
    Dim strManual As String
    Dim strCuenta As String
    Dim strFolio As String
    Dim strFolioDe As String
    Dim strFolioA As String
    Dim strFolioSt As String
    Dim strIni As String
    Dim strFin As String
    Dim intLinea As Integer
    Dim intReg As Integer
    Dim decSubtotal As Decimal
    Dim decTotal As Decimal
    Dim decIva As Decimal
    Dim decTotalIva As Decimal
    Dim decPagos As Decimal
    Dim decAbierto As Decimal
    Dim decSubtotalx As Decimal
    Dim decTotalx As Decimal
    Dim decSum As Decimal
    Dim decCambio As Decimal
    Dim decPropina As Decimal
    Dim decCancela As Decimal
    Dim decTip(5) As Decimal
    Dim decTotalLoc(9) As Decimal
    Dim decTotalHor(24) As Decimal
    Dim decTotalPago(9) As Decimal
    Dim decTotalSup(8) As Decimal
    Dim decSupP(8) As Decimal
    Dim decTem As Decimal
    Dim decTem2 As Decimal
    Dim decTem3 As Decimal
    Dim strSupT(8) As String
    Dim intLoc As Integer
    Dim intHor As Integer
    Dim intTotClientes As Integer
    Dim intClientes As Integer
    Dim intTotCuentas As Integer
    Dim intTotPlus As Integer
    Dim bolErrTransf As Boolean = False
    Dim strFechag As String
    Dim strFechaBk As String
    Dim strB10 As String
    Dim strB40 As String
    Dim decB10 As Decimal
    Dim decP1 As Decimal
    Dim decP2 As Decimal
    Dim decP3 As Decimal
    Dim decP4 As Decimal
    Dim intI As Integer
    Dim intK As Integer
    Dim intJ As Integer
    Dim intR As Integer
    ''' <summary>
    ''' A single archive object reused by Descompacta_BkPdv. Each use sets FileName, opens the
    ''' archive, extracts it and closes it.
    ''' </summary>
    Dim ZipForge1 As New ComponentAce.Compression.ZipForge.ZipForge
    Dim strZip As String
    Dim proLoc As New Process
    Dim strClaveFecha As String
    Dim strNombre As String
    Dim strUrl As String
    Dim strUrlVideo As String
    Dim strLoc As String
    Dim strTem As String
    Dim strCdx As String
    Dim strCat As String
    Dim strSistema As String
    ''' <summary>
    ''' Tax rate as a fraction: 0.16 when modDecIva is 16, or 0 when modIva is not "1". Gross
    ''' amounts are divided by 1 + decIvaPor to get net, so with a rate of 0 net equals gross.
    ''' </summary>
    Dim decIvaPor As Decimal
    Dim decIva97 As Decimal
    Dim decIvaAnt As Decimal
    Dim intSup As Integer
    Dim strPF As String
    Dim strPathWget As String

    Dim strArchivo As String
    Dim strArch As String
    Dim intVec As Integer
    Dim intMensaje As Integer
    ''' <summary>
    ''' Holds the Yes/No choice made in Exhibe_mensaje. The variable is untyped, and comparing it
    ''' with vbYes works because DialogResult.Yes and vbYes share the value 6.
    ''' </summary>
    Dim Respuesta

    ' VARIABLES PARA ADJUNTAR DBs
    Dim strAno As String
    Dim strBDRFCt As String
    Dim strcnnBDRFCt As String
    Dim strBKaaaammdd As String
    Dim strBDPdv As String
    Dim strCnnBDm As String
    Dim strConecBD As String
    Dim strPathPdv As String
    Dim strCnnBD As String
        '=========================

        Dim decEfeNet As Decimal
        Dim dectarCre As Decimal
        Dim decCre As Decimal
        Dim decCorDsc As Decimal
        Dim decCam As Decimal
        Dim dec943 As Decimal
        Dim strVecSup As String
        ''' <summary>
        ''' Group number read from modVecSup in Exhibe_ventaPdv and used as the index into decTip.
        ''' </summary>
        Dim intCla As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Prepares the form in this order: logo, messages, tax rate, PLU codes from the accounting
    ''' table, and the allowed date range. The tax rate must be set before any run because every net
    ''' figure divides by it.
    ''' </summary>
    Private Sub frmCnt_IntVtaPolProPdv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim E1 As Exception

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        Msg_Error()
        If modIva = "1" Then
            decIvaPor = modDecIva / 100
        Else
            decIvaPor = 0
        End If

        ' Carga_Titulos runs only here, so the PLU codes configured in CntVta are read once when
        ' the form opens, not at the start of each run.
        Carga_Titulos()
        Rango_Fecha()

        ' On an AMD64 processor the 32-bit Program Files folder is used, and the resulting wget
        ' path is stored in strPathWget.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strPathWget = strPF & "\Utilerias Sierra\Utilerias de Base de Datos SQL\wget.exe"

        ' When mMet is 2 the run is unattended. The picker is widened to start on January 1 of the
        ' previous year, yesterday is selected, the calculation runs without confirmation, and the
        ' form closes. If setting the range or the value throws, the range and date from
        ' Rango_Fecha stay in place.
        Select Case mMet
            Case 2
                Try
                    dtpFecha.MinDate = New Date(modAno - 1, 1, 1)
                    dtpFecha.MaxDate = New Date(modAno, Today.Month, Today.Day)
                    dtpFecha.Value = Today.AddDays(-1)
                Catch E1
                End Try

                Inicializar_variables()
                Traer_ventaPdv()
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Only the button at index 2 starts a run. The form closes after a run, and declining the
    ''' confirmation returns focus to the date picker.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim indice As Integer
        indice = tbaPrincipal.Buttons.IndexOf(e.Button)
        Select Case indice
            Case 2
                modFecha = dtpFecha
                ' Each month takes a fixed block of 31 characters in modVecDia, so March 5 maps to
                ' position 31 * 2 + 5 = 67. A "1" at that position marks the date as already
                ' computed.
                intVec = (31 * (dtpFecha.Value.Month - 1)) + dtpFecha.Value.Day

                If Mid(modVecDia, intVec, 1) = "1" Then
                    intMensaje = 1
                    Exhibe_mensaje()
                    If Respuesta = vbYes Then
                        Inicializar_variables()
                        Traer_ventaPdv()
                        Me.Close()
                    Else
                        dtpFecha.Focus()
                    End If
                Else
                    Inicializar_variables()
                    Traer_ventaPdv()
                    Me.Close()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Fetches and attaches the selected day's database and fills modImpIntVta from it. It then
    ''' adds the configured PLU totals and the optional 943 adjustment, and finally drops the
    ''' database. Callers run Inicializar_variables first.
    ''' </summary>
    Private Sub Traer_ventaPdv()


        Dim cbol As Boolean = True
        Dim decIvaVenta As Decimal
        Dim decBasePdv As Decimal


        'DETERMINA LA RUTA DE DONDE TRAER LA VENTA
        Select Case mCarp
            ' mCarp selects the local archive folder and the matching URL path. Any other value
            ' leaves modPathVenta and modPathVenta2 as they were.
            Case "0"
                modPathVenta = "C:\SierraBDBak\Pdv"
                modPathVenta2 = "/SierraBDBak/Pdv"
            Case "1"
                modPathVenta = "C:\JalsaRo\BDBak"
                modPathVenta2 = "/JalsaRo/BDBak"
        End Select

        'PREPARA VARIABLES PARA ADJUNTAR LA BD PDV
        Me.strFechaBk = Me.dtpFecha.Value.Year & Format((Me.dtpFecha.Value.Month), "00") & Format((Me.dtpFecha.Value.Day), "00")

        ' strFechaBk is yyyyMMdd, so for the fifth of March the archive is BKyyyy0305.zip and the
        ' database is BDPdvyyyy0305. strBKmmddaaaa gets the same name because the download code
        ' reads that field.
        modAno = Me.dtpFecha.Value.Year
        strBKaaaammdd = "BK" & strFechaBk & ".zip"
        Me.strBKmmddaaaa = Me.strBKaaaammdd
        Me.strFechag = Format(Me.dtpFecha.Value.Date, "yyyyMMdd")
        ' Connection string to the per-day database that is attached later; Leer_Dav and
        ' Exhibe_ventaPdv read through it. With pooling off, closing a connection ends its
        ' session, so no session stays open on the database when Drop_BD drops it.
        modstrcnnBDPdv2 = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & _
            modPswSql & ";Initial Catalog=" & _
            "BDPdv" & strFechaBk & ";POOLING=FALSE"

        ' Instalar_VentaPdv sets mbolErrTransf. Totals are computed only when the archive was
        ' obtained and its data file was found after extraction.
        Instalar_VentaPdv()
        If Not mbolErrTransf Then
            Exhibe_ventaPdv()
        Else
            ' cbol is True, so every failed transfer shows this message.
            If mbolErrTransf = cbol Then
                Beep()
                MessageBox.Show("El servidor no está disponible, o" & Chr(13) & _
                "no hay conexión por internet, o" & Chr(13) & "la venta no existe.", _
                    "Error al consultar venta...", MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            End If
        End If

        ' mdecTotal is the value Exhibe_ventaPdv stored. Zero means no sale or a failed query. In
        ' that case the method stops without reading PLU totals or running the cleanup, and the
        ' next Instalar_VentaPdv drops the database instead.
        If mdecTotal = 0 Then
            Exit Sub
        End If

        ' Chooses the PLU totals query. When position 28 of modVecCnt is "1" and mEmpX is not
        ' empty, only PdvPag rows whose PdvPag_Ord equals mEmpX are summed. The mintMP cases 0 and
        ' 1 build identical text.
        Select Case Mid(modVecCnt, 28, 1)
            Case "0"
                strPlu2 = "SELECT PdvPag_Plu AS aPlu, SUM(PdvPag_Imp) AS aImp " & _
                    "FROM   PdvPag GROUP BY PdvPag_Plu"
            Case "1"
                Select Case mintMP
                    Case 0
                        If mEmpX = "" Then
                            strPlu2 = "SELECT PdvPag_Plu AS aPlu, SUM(PdvPag_Imp) AS aImp " & _
                                "FROM   PdvPag GROUP BY PdvPag_Plu"
                        Else
                            strPlu2 = "SELECT PdvPag_Plu AS aPlu, SUM(PdvPag_Imp) AS aImp " & _
                                "FROM   PdvPag WHERE PdvPag_Ord = " & PreparaStr(mEmpX) & "GROUP BY PdvPag_Plu"
                        End If
                    Case 1
                        If mEmpX = "" Then
                            strPlu2 = "SELECT PdvPag_Plu AS aPlu, SUM(PdvPag_Imp) AS aImp " & _
                                "FROM   PdvPag GROUP BY PdvPag_Plu"
                        Else
                            strPlu2 = "SELECT PdvPag_Plu AS aPlu, SUM(PdvPag_Imp) AS aImp " & _
                                "FROM   PdvPag WHERE PdvPag_Ord = " & PreparaStr(mEmpX) & "GROUP BY PdvPag_Plu"
                        End If
                End Select
        End Select

        Leer_Dav()
        ' Adds each PLU total to every slot 36 to 55 whose configured code equals the trimmed
        ' aPlu. An empty code never matches, and a code configured in two slots adds the amount to
        ' both.
        For intK = 0 To davPlu2.Count - 1
            For intI = 36 To 55
                If PluC(intI) <> "" AndAlso davPlu2.Item(intK).Item("aPlu").ToString.Trim = PluC(intI) Then
                    PluI(intI) += davPlu2.Item(intK).Item("aImp")
                End If
            Next
        Next
        ' Copies the summed PLU amounts into modImpIntVta. Slot 54 is split into net and tax: 116
        ' at a rate of 0.16 gives 100 in slot 54 and 16 in slot 55.
        For intI = 36 To 55 'PLU
            If PluI(intI) <> 0 Then
                modImpIntVta(intI) = PluI(intI)
                If intI = 54 Then
                    modImpIntVta(intI) = PluI(intI) / (1 + decIvaPor)
                    decIvaAnt = PluI(intI) - (PluI(intI) / (1 + decIvaPor))
                    modImpIntVta(intI + 1) = decIvaAnt   'IVA SOBRE ANTICIPOS
                Else
                    decIvaAnt = 0
                End If
            Else
                ' A zero slot 55 is left alone so the tax split from slot 54 survives. A nonzero
                ' PluI(55) replaces that tax, because slot 55 is handled after slot 54.
                If intI = 55 Then
                Else
                    modImpIntVta(intI) = 0 'PLU
                End If
            End If
        Next

        ' Position 27 of modVecCnt enables an adjustment. It sets slot 55 from sales of PLU codes
        ' that start with 943 and resets slot 9 to the rounded decTotal.
        If Mid(modVecCnt, 27, 1) = "1" Then
            dec943 = 0
            ' These sales are counted only when mintMP is 0. Otherwise dec943 stays 0, and slot 55
            ' becomes 0, replacing any value the PLU loop above set.
            For intI = 0 To davPlu2.Count - 1
                If Mid(CStr(davPlu2.Item(intI).Item("aPlu")), 1, 3) = "943" Then
                    If mintMP = 0 Then
                        dec943 = dec943 + davPlu2.Item(intI).Item("aImp")
                    End If
                End If
            Next

            Me.decTotal = Math.Round(Me.decTotal, 2)
            dec943 = Math.Round(dec943, 2)

            ' The amount is taken net of tax and rounded: a dec943 of 1160 at a rate of 0.16 gives
            ' 1000.00.
            decIvaVenta = dec943 / (1 + decIvaPor)
            decIvaVenta = Math.Round(decIvaVenta, 2)

            ' Adding decIvaVenta and then subtracting slot 55 leaves slot 9 equal to decTotal
            ' rounded to two places.
            decBasePdv = decTotal + decIvaVenta
            modImpIntVta(55) = decIvaVenta
            modImpIntVta(9) = decBasePdv
            modImpIntVta(9) -= modImpIntVta(55)

        End If

        ' Reached only when a sale was found. The early exits leave the attached database and its
        ' files for the next Instalar_VentaPdv to remove.
        Borrar_archivosPdv()

    End Sub

    ''' <summary>
    ''' Gets the day's BK zip into mstrPathCnt from one of three sources, extracts it, checks for
    ''' the data file and attaches the database. mbolErrTransf reports the outcome: True means the
    ''' archive could not be copied or downloaded, or the data file is missing after extraction.
    ''' </summary>
    Private Sub Instalar_VentaPdv()

        '==========================================
        'PREPARA VARIABLES PARA ADJUNTAR LA BD PDV
        Me.strFechaBk = Me.dtpFecha.Value.Year & Format((Me.dtpFecha.Value.Month), "00") & Format((Me.dtpFecha.Value.Day), "00")
        strBKaaaammdd = "BK" & strFechaBk & ".zip"
        Me.strFechag = Format(Me.dtpFecha.Value.Date, "yyyyMMdd")
        '=========================================
        Borrar_archivosPdv()

        ' The Borrar_archivosPdv call above also runs Drop_BD, whose Asignar_conexion call sets
        ' strCnnBDm, and Adjuntar_BD depends on that value later. Removing any earlier archive
        ' here keeps a failed copy from leaving a stale zip to extract.
        Try
            Kill(mstrPathCnt & "\" & strBKaaaammdd)
        Catch E1 As Exception
        End Try

        ' When a URL is configured, the archive is downloaded and then also copied into the local
        ' folder modPathVenta\year. If that copy fails, the whole transfer is marked as failed
        ' even though the download succeeded.
        If modPathUrl <> "" Then
            Traer_archivosPdv()
            If Not mbolErrTransf Then
                Try
                    strFue = mstrPathCnt & "\" & strBKaaaammdd
                    strDes = modPathVenta & "\" & Me.dtpFecha.Value.Year & "\" & strBKaaaammdd
                    FileCopy(strFue, strDes)
                Catch E2 As Exception
                    mbolErrTransf = True
                End Try
            End If
        Else
            ' Without a URL, an empty mSvrRed means the archive is read from the local archive
            ' folder. Otherwise it comes from the fixed path c\SierraBDBak\Pdv\year on the named
            ' machine, whatever mCarp selected.
            Select Case mSvrRed
                Case ""
                    Try
                        strFue = modPathVenta & "\" & Me.dtpFecha.Value.Year & "\" & strBKaaaammdd
                        strDes = mstrPathCnt & "\" & strBKaaaammdd
                        FileCopy(strFue, strDes)
                        mbolErrTransf = False
                    Catch E2 As Exception
                        mbolErrTransf = True
                    End Try

                Case Else
                    Try
                        strFue = "\\" & mSvrRed & "\c\SierraBDBak\Pdv\" & modAno & "\" & strBKaaaammdd
                        strDes = mstrPathCnt & "\" & strBKaaaammdd
                        FileCopy(strFue, strDes)
                        mbolErrTransf = False
                    Catch E2 As Exception
                        mbolErrTransf = True
                    End Try
            End Select
        End If

        If Not mbolErrTransf Then
            Descompacta_BkPdv()
            ' Extraction errors are swallowed, so this existence check is what detects a bad
            ' archive. The zip must contain the file as BdPdv\BDPdv<date>_Data.MDF relative to
            ' mstrPathCnt.
            If Dir(mstrPathCnt & "\BdPdv" & "\BDPdv" & strFechaBk & "_Data.MDF", FileAttribute.Normal) = "" Then
                Beep()
                mbolErrTransf = True
            Else
                mbolErrTransf = False
            End If
            If mbolErrTransf Then Exit Sub

            'VINCULAR LA BASE DE DATOS AL SQLSERVER 2000 PARA TRABAJAR CON ELLA
            strPathPdv = mstrPathCnt & "\BdPdv"
            strBDPdv = "BDPdv" & strFechaBk
            ' Builds the sp_attach_db call with the data and log files. Quotes in the folder path
            ' are doubled so the path stays inside its SQL literal.
            strConecBD = "EXEC sp_attach_db '" & strBDPdv & "', '" & Replace(strPathPdv, "'", "''") & "\" & strBDPdv & _
                "_Data.mdf', '" & Replace(strPathPdv, "'", "''") & "\" & strBDPdv & "_Log.ldf'"

            ' Runs on master using the strCnnBDm set during the earlier cleanup. An attach error
            ' is shown but does not set mbolErrTransf. Exhibe_ventaPdv then fails to open the
            ' database and zeroes mdecTotal.
            Adjuntar_BD()

        End If

    End Sub

    ''' <summary>
    ''' Downloads the archive from modPathUrl + modPathVenta2 + /year/ + file name into mstrPathCnt,
    ''' overwriting any existing file. The 500 is the connection timeout in milliseconds, and a
    ''' progress dialog is shown. Any failure, including a cancel, sets mbolErrTransf and deletes
    ''' the partial file.
    ''' </summary>
    Private Sub Traer_archivosPdv()

        Dim E1 As Exception
        Dim E2 As Exception

        mbolErrTransf = False

        strFue = modPathUrl & modPathVenta2 & "/" & modAno & "/" & strBKmmddaaaa
        strDes = mstrPathCnt & "\" & strBKmmddaaaa

        Try
            My.Computer.Network.DownloadFile(strFue, strDes, "", "", True, 500, True, Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
        Catch E1
            mbolErrTransf = True
        End Try

        If mbolErrTransf Then
            Try
                Kill(strDes)
            Catch E2
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Drops the day's database and deletes the archive and the extracted BdPdv and Reps folders.
    ''' Every step ignores its own errors, so the method also runs when none of these exist yet.
    ''' </summary>
    Private Sub Borrar_archivosPdv()

        Dim E1 As Exception
        Dim E2 As Exception
        Dim E3 As Exception

        ' ChDir makes the relative Kill of the archive below act inside mstrPathCnt.
        ChDir(mstrPathCnt)
        strBKaaaammdd = "BK" & strFechaBk & ".zip"

        ' Drop_BD also refreshes strCnnBDm through Asignar_conexion. A failure because the
        ' database is not attached is ignored.
        strConecBD = "DROP DATABASE BDPdv" & strFechaBk
        Drop_BD()

        Try : Kill(strBKaaaammdd) : Catch E1 : End Try
        Try : System.IO.Directory.Delete(mstrPathCnt & "\BdPdv", True) : Catch E2 : End Try
        Try : System.IO.Directory.Delete(mstrPathCnt & "\Reps", True) : Catch E3 : End Try

    End Sub
    ''' <summary>
    ''' Extracts every entry of the archive under mstrPathCnt, keeping the folder paths stored in
    ''' the zip. Errors are ignored, and the caller checks for the data file instead.
    ''' </summary>
    Private Sub Descompacta_BkPdv()
        ChDir(mstrPathCnt)

        Try
            strZip = mstrPathCnt & "\" & strBKaaaammdd
            ZipForge1.FileName = strZip
            ZipForge1.OpenArchive(IO.FileMode.Open)
            ZipForge1.BaseDir = mstrPathCnt
            ZipForge1.ExtractFiles("*.*")
        Catch E As Exception
        Finally
            ZipForge1.CloseArchive()
        End Try

    End Sub

    ''' <summary>
    ''' Executes strConecBD against master. The connection string is assigned before each Open
    ''' because the connection object is closed and disposed at the end of every use.
    ''' </summary>
    Private Sub Adjuntar_BD()

        Dim E1 As Exception


        cnnBD.ConnectionString = strCnnBDm

        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()
        Catch E1
            MessageBox.Show("Error al adjuntar la Base de Datos: " & Chr(13) & E1.Message.ToString, strSistema, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

        cnnBD.Close()
        cnnBD.Dispose()

    End Sub

    ''' <summary>
    ''' Executes strConecBD, here the DROP DATABASE text, on master and ignores any error.
    ''' </summary>
    Private Sub Drop_BD()
        Dim E1 As Exception

        Asignar_conexion()
        cnnBD.ConnectionString = strCnnBDm

        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()
        Catch E1
        Finally
            cmdDatos.Dispose()
        End Try

        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    ''' <summary>
    ''' Builds two connection strings for the current strFechaBk: one to the per-day database and
    ''' one to master. strCnnBDm, the master one, is what Adjuntar_BD and Drop_BD open.
    ''' </summary>
    Private Sub Asignar_conexion()

        strBDPdv = "BDPdv" & strFechaBk
        Me.strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & _
            modPswSql & ";Initial Catalog=" & _
            strBDPdv & ";POOLING=FALSE"
        Me.strCnnBDm = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & _
            modPswSql & ";Initial Catalog=master"

    End Sub

    ''' <summary>
    ''' Deletes the archive, downloads it again, and extracts it if the download succeeded. Unlike
    ''' Instalar_VentaPdv, it neither checks for the data file nor attaches the database.
    ''' </summary>
    Private Sub ProcesoTraer_archivos()

        Try
            Kill(mstrPathCnt & "\" & strBKaaaammdd)
        Catch E1 As Exception
        End Try

        Traer_archivos()
        If Not mbolErrTransf Then
            Descompacta_BkPdv()
        End If
    End Sub

    ''' <summary>
    ''' Performs the same download as Traer_archivosPdv, with the same URL, destination and timeout,
    ''' and the same removal of a partial file on failure.
    ''' </summary>
    Private Sub Traer_archivos()

        Dim E1 As Exception
        Dim E2 As Exception

        mbolErrTransf = False

        strFue = modPathUrl & modPathVenta2 & "/" & modAno & "/" & strBKmmddaaaa
        strDes = mstrPathCnt & "\" & strBKmmddaaaa
        Try
            My.Computer.Network.DownloadFile(strFue, strDes, "", "", True, 500, True, Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
        Catch E1
            mbolErrTransf = True
        End Try

        If mbolErrTransf Then
            Try
                Kill(strDes)
            Catch E2
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Within mstrPathCnt, copies ppos-b over pos-b and then deletes ppos-b. Both steps ignore
    ''' errors and run independently of each other.
    ''' </summary>
    Private Sub Copiar_pposb()

        ChDir(mstrPathCnt)
        Try
            FileCopy(strPposb, strPosb)
        Catch E1 As Exception
        End Try

        Try
            Kill(strPposb)
        Catch E1 As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs SNC_Export.exe hidden from mstrPathCnt with fixed arguments and waits for it to finish.
    ''' It then copies PLUtoCSV.csv from \Pos, the root-level Pos folder of the current drive, into
    ''' mstrPathCnt. Export errors are shown; copy errors are ignored.
    ''' </summary>
    Private Sub Crear_AscB()
        ChDir(mstrPathCnt)
        Try
            proLoc = New Process
            proLoc.StartInfo.FileName = "SNC_Export.exe"
            proLoc.StartInfo.Arguments = " XXX XXX -S POSB_CSV"
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch e As Exception
            MessageBox.Show(e.Message)
        End Try

        Try
            strFue = strPathPos & "\" & strPluToCsv
            strDes = mstrPathCnt & "\" & strPluToCsv
            FileCopy(strFue, strDes)
        Catch E1 As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the VA-prefixed copies of pos-b, pos-b.xxx and PLUtoCSV.csv back over the originals.
    ''' The VAorder1.que copy made by Respalda_ventaAnterior is not restored here.
    ''' </summary>
    Private Sub Restaura_PosB()

        ChDir(mstrPathCnt)
        Try
            FileCopy("VA" & strPosb, strPosb)
        Catch E1 As Exception
        End Try
        Try
            FileCopy("VA" & strPosbxxx, strPosbxxx)
        Catch E2 As Exception
        End Try
        Try
            FileCopy("VA" & strPluToCsv, strPluToCsv)
        Catch E1 As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Zeroes the per-run totals, counters and super-category arrays. The arrays are filled from
    ''' index 1, so index 0 is never touched. decTip must be zero before Exhibe_ventaPdv adds group
    ''' totals into it.
    ''' </summary>
    Private Sub Inicia_camposCalcular()
        intLinea = 0
        decTotal = 0

        For intR = 1 To 5
            decTip(intR) = 0
        Next
        decSubtotal = 0
        decTotalx = 0
        decSubtotalx = 0
        intTotClientes = 0
        intTotCuentas = 0
        decCambio = 0
        decPropina = 0
        decPagos = 0
        decIva = 0
        decCancela = 0
        decAbierto = 0
        intTotPlus = 0
        strFolioDe = "0"
        strFolioA = "0"
        strFolioSt = "1"
        For intI = 1 To 8
            modImpIntVta(intI) = 0
            decTotalSup(intI) = 0
            decSupP(intI) = 0
            strSupT(intI) = ""
        Next
    End Sub

    ''' <summary>
    ''' Counts the lines of order1.que in mstrPathCnt using file number 1; a missing file leaves the
    ''' count at 0. The count becomes intMax, which is also the progress bar maximum.
    ''' </summary>
    Private Sub Calcula_registros()
        intReg = 0
        Try
            FileOpen(1, mstrPathCnt & "\" & strOrder1, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
            Do While Not EOF(1)
                strLinea = LineInput(1)
                intReg = intReg + 1
            Loop
        Catch E1 As Exception
        Finally
            FileClose(1)
        End Try
        intMax = intReg
    End Sub

    ''' <summary>
    ''' Loads the one-character PLU keys and stores each name in strSupT at the index held in intK.
    ''' It stops at the first key above 8, and a key that cannot be read counts as 0.
    ''' </summary>
    Private Sub Obtener_nombres_supercategorias()

        Dim E1 As Exception
        Dim E2 As Exception

        Cargar_Sup()
        For intI = 0 To davPlu.Count - 1
            Try
                intSup = davPlu.Item(intI).Item("aCve")

            Catch E1
                intSup = 0
            End Try
            Try
                strDes = davPlu.Item(intI).Item("aDes").Trim
            Catch E2
                strDes = ""
            End Try
            If intSup > 8 Then
                Exit Sub
            Else
                strSupT(intK) = strDes
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills davPlu with the PLU rows whose key is one character long; PreparaStr(1) yields the
    ''' literal '1'. It reads through modstrcnnBDPdv2, so the per-day database must already be
    ''' attached. On failure an error box appears and davPlu keeps its previous view.
    ''' </summary>
    Private Sub Cargar_Sup()

        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv2
            cnnBDPlu.Open()
            strPlu = "SELECT PdvPlu_Cve AS aCve, PdvPlu_NomL AS aDes " & _
                "FROM   PdvPlu WHERE " & _
                "Len(PdvPlu_Cve) = " & PreparaStr(1)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
            End If
        Catch E As Exception
            MessageBox.Show(E.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows PBar1 and sets it to count from 0 to intMax in steps of 1, so Calcula_registros should
    ''' run first.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Converts the four-character base-40 string in strB40 to a six-digit decimal string in
    ''' strB10. Each character's code minus 48 is its digit, so "0" is 0, "9" is 9, and later
    ''' characters continue up to 39. From the left, the digits are weighted 64000, 1600, 40 and 1.
    ''' </summary>
    Private Sub Convertir_Base40_a_Base10()

        decP4 = Asc(Mid(strB40, 1, 1)) - 48
        decP3 = Asc(Mid(strB40, 2, 1)) - 48
        decP2 = Asc(Mid(strB40, 3, 1)) - 48
        decP1 = Asc(Mid(strB40, 4, 1)) - 48

        ' For example, "0012" gives 1 * 40 + 2 = 42, padded to "000042", and "1000" gives 64000,
        ' padded to "064000". The padding assumes the result has at most six digits.
        decB10 = decP1 * 1 + decP2 * 40 + decP3 * 1600 + decP4 * 64000
        strB10 = decB10
        strB10 = StrDup(6 - Len(strB10), "0") & strB10

    End Sub

    ''' <summary>
    ''' Computes the same modImpIntVta layout from the database named by modstrcnnBDPdv. It divides
    ''' slots 9 to 14 by the tax factor and takes payment amounts from decTotalPago as they are
    ''' already stored, instead of querying them.
    ''' </summary>
    Private Sub Exhibe_venta()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT SUM(PdvCta_SubCalc) AS aSub, PdvCta_Fwd AS aFwd, PdvCta_Sta AS aSta " & _
            "FROM   PdvCta GROUP BY PdvCta_Fwd, PdvCta_Sta " & _
            "HAVING (NOT (PdvCta_Fwd = 'f')) AND (PdvCta_Sta = '0')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)

        Try
            Dim trow As Object

            ' ExecuteScalar returns the first column of the first row. When several Fwd groups
            ' pass the HAVING clause, only the first group's sum is used. A NULL from an empty sum
            ' becomes 0.
            trow = cmdSum.ExecuteScalar
            If IsDBNull(trow) Then
                decTotal = 0
            Else
                decTotal = trow
            End If
        Catch E As Exception
            decTotal = 0
        End Try

        strSum = "SELECT SUM(PdvCta_IvaCalc) AS aSub, PdvCta_Fwd AS aFwd, PdvCta_Sta AS aSta " & _
          "FROM   PdvCta GROUP BY PdvCta_Fwd, PdvCta_Sta " & _
          "HAVING (NOT (PdvCta_Fwd = 'f')) AND (PdvCta_Sta = '0')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim trow As Object
            trow = cmdSum.ExecuteScalar
            If IsDBNull(trow) Then
                decIva = 0
            Else
                decIva = trow
            End If
        Catch E As Exception
            decIva = 0
        End Try

        If Me.decTotal = 0 Then
            Inicia_camposCalcular()
            If mMet = 0 Then
                strMensaje = "No tiene venta registrada "
                MessageBox.Show(strMensaje, "Comunicación remota", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
            End If
            Exit Sub
        End If

        decTotalIva = decTotal + decIva

        ' Sums PdvCdx_Sub for each first PLU digit from 1 to 8, leaving out rows marked V or f.
        ' Each group is stored net of tax in slots 1 to 8.
        For intI = 1 To 8
            strPlu2 = "SELECT SUBSTRING(PdvCdx_Plu, 1, 1) AS aPlu, PdvCdx_Vod AS aVod, " & _
                "PdvCdx_Fwd AS aFwd, SUM(PdvCdx_Sub) AS aSub " & _
                "FROM  PdvCdx GROUP BY PdvCdx_Vod, PdvCdx_Fwd, SUBSTRING(PdvCdx_Plu, 1, 1) " & _
                "HAVING (NOT (PdvCdx_Vod = 'V')) AND (NOT (PdvCdx_Fwd = 'f')) AND " & _
                "(SUBSTRING(PdvCdx_Plu, 1, 1) = " & PreparaStr(intI.ToString) & ")"

            Leer_Dav()
            Try
                decTotalSup(intI) = davPlu2.Item(0).Item("aSub")
            Catch E As Exception
                decTotalSup(intI) = 0
            End Try

            If decTotalSup(intI) <> 0 Then
                modImpIntVta(intI) = decTotalSup(intI) / (1 + decIvaPor)
            Else
                modImpIntVta(intI) = 0
            End If
        Next

        If decTotal <> 0 Then
            modImpIntVta(9) = decTotal / (1 + decIvaPor)
        Else
            modImpIntVta(9) = 0
        End If

        If decTip(1) <> 0 Then
            modImpIntVta(10) = decTip(1) / (1 + decIvaPor)
        Else
            modImpIntVta(10) = 0
        End If

        If decTip(2) <> 0 Then
            modImpIntVta(11) = decTip(2) / (1 + decIvaPor)
        Else
            modImpIntVta(11) = 0
        End If

        If decTip(3) <> 0 Then
            modImpIntVta(12) = decTip(3) / (1 + decIvaPor)
        Else
            modImpIntVta(12) = 0
        End If

        If decTip(4) <> 0 Then
            modImpIntVta(13) = decTip(4) / (1 + decIvaPor)
        Else
            modImpIntVta(13) = 0
        End If

        If decTip(5) <> 0 Then
            modImpIntVta(14) = decTip(5) / (1 + decIvaPor)
        Else
            modImpIntVta(14) = 0
        End If

        ' When tax applies, slot 15 is recomputed as the tax contained in decTotal, replacing the
        ' queried figure: 1160 at 0.16 gives 160.
        If modIva = "1" Then
            decIva = decTotal - (decTotal / (1 + decIvaPor))
        End If
        If decIva <> 0 Then
            modImpIntVta(15) = decIva
        Else
            modImpIntVta(15) = 0
        End If

        Try
            strTem = modImpIntVta(9).ToString
            decTem = modImpIntVta(9)
            strTem = decTem.ToString
        Catch E As Exception
            decTem = 0
        End Try
        Try
            decTem2 = modImpIntVta(15)
        Catch G As Exception
            decTem2 = 0
        End Try
        decTem = decTem + decTem2

        If decTem <> 0 Then
            modImpIntVta(16) = decTem
        Else
            modImpIntVta(16) = 0
        End If

        decIva97 = 0
        For intI = 1 To 9
            intJ = intI + 16
            If decTotalPago(intI) <> 0 Then
                modImpIntVta(intJ) = decTotalPago(intI)
                ' Payment types 1 to 9 fill slots 17 to 25. Type 7, in slot 23, is stored net of
                ' tax, and its tax part goes to decIva97 for slot 27.
                If intJ = 23 Then
                    modImpIntVta(intJ) = Math.Abs(decTotalPago(intI)) / (1 + decIvaPor)
                    decIva97 = Math.Abs(decTotalPago(intI) - (decTotalPago(intI) / (1 + decIvaPor)))
                End If
            Else
                modImpIntVta(intJ) = 0
            End If
            decPagos = decPagos + decTotalPago(intI)
        Next

        If decPropina <> 0 Then
            modImpIntVta(26) = decPropina
        Else
            modImpIntVta(26) = 0
        End If

        modImpIntVta(27) = decIva97

        If decCambio <> 0 Then
        End If

        ' Slot 28 is cash plus change minus tips, for example 500 + 20 - 30 = 490. Slot 29 adds
        ' payment types 2 and 8 to that amount.
        If (decTotalPago(1) + decCambio - decPropina) <> 0 Then
            modImpIntVta(28) = decTotalPago(1) + decCambio - decPropina
        Else
            modImpIntVta(28) = 0
        End If

        If (decTotalPago(1) + decCambio + decTotalPago(2) - decPropina + decTotalPago(8)) <> 0 Then
            modImpIntVta(29) = decTotalPago(1) + decCambio + decTotalPago(2) - decPropina + decTotalPago(8)
        Else
            modImpIntVta(29) = 0
        End If

        ' When modIva is not "1", decIvaPor is 0, so payment type 4 is split using modDecIva
        ' directly: 116 at 16 gives 100 in slot 30 and 16 in slot 31.
        If decTotalPago(4) <> 0 Then
            If modIva = "1" Then
                modImpIntVta(30) = decTotalPago(4) / (1 + decIvaPor)
            Else
                modImpIntVta(30) = decTotalPago(4) / (1 + (modDecIva / 100))
            End If
        Else
            modImpIntVta(30) = 0
        End If

        If modIva = "1" Then
            decTem = decTotalPago(4) - (decTotalPago(4) / (1 + decIvaPor))
        Else
            decTem = decTotalPago(4) - (decTotalPago(4) / (1 + (modDecIva / 100)))
        End If
        If decTem <> 0 Then
            modImpIntVta(31) = decTem
        Else
            modImpIntVta(31) = 0
        End If

        ' Slot 32 is the total minus payment type 3, and slot 33 is payment type 3 alone.
        If decTotal - decTotalPago(3) <> 0 Then
            modImpIntVta(32) = decTotal - decTotalPago(3)
        Else
            modImpIntVta(32) = 0
        End If

        If decTotalPago(3) <> 0 Then
            modImpIntVta(33) = decTotalPago(3)
        Else
            modImpIntVta(33) = 0
        End If

        ' With modIva set to "1", slots 34 and 35 hold the tax contained in the gross amount.
        ' Otherwise they hold the rate applied to the amount as if it were net: 1000 at 16 gives
        ' 160.
        If modIva = "1" Then
            decTem = modImpIntVta(32) - (modImpIntVta(32) / (1 + decIvaPor))
        Else
            decTem = modImpIntVta(32) * (modDecIva / 100)
        End If
        If decTem <> 0 Then
            modImpIntVta(34) = decTem
        Else
            modImpIntVta(34) = 0
        End If

        If modIva = "1" Then
            decTem = modImpIntVta(33) - (modImpIntVta(33) / (1 + decIvaPor))
        Else
            decTem = modImpIntVta(33) * (modDecIva / 100)
        End If
        If decTem <> 0 Then
            modImpIntVta(35) = decTem
        Else
            modImpIntVta(35) = 0
        End If

        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    ''' <summary>
    ''' Main calculation. It reads totals from the per-day database through modstrcnnBDPdv2, fills
    ''' modImpIntVta slots 1 to 35, and sets mdecTotal for Traer_ventaPdv. A filter applies when
    ''' position 28 of modVecCnt is "1" and mEmpX is not empty. It keeps only rows whose PdvCta_Caj
    ''' equals mEmpX. With mintMP 0 these must have PdvCta_91 + PdvCta_92 above 0 and PdvCta_93 at
    ''' 0; mintMP 1 reverses both conditions.
    ''' </summary>
    Private Sub Exhibe_ventaPdv()

        Dim E1 As Exception
        Dim E2 As Exception

        Inicia_camposCalcular()

        ' Cargar_Sup reads through modstrcnnBDPdv2, so that string must already point at the
        ' attached database.
        Obtener_nombres_supercategoriasPdv()

        'OBTIENE EL SUBTOTAL (TOTAL DE LA VENTA)
        Dim trow As Object 'definimos el objeto q nos sirve para buscar el valor del campo
        Dim trow2 As Object 'definimos el objeto q nos sirve para buscar el valor del campo
        ' Any exception inside this block ends the method through the outer catch, which zeroes
        ' mdecTotal so that Traer_ventaPdv stops there.
        Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv2
            cnnBDSum.Open()
            Select Case Mid(modVecCnt, 28, 1)
                Case "0"
                    strSum = "SELECT SUM(PdvCta_SubCalc) AS aSub, PdvCta_Fwd AS aFwd, PdvCta_Sta AS aSta " & _
                        "FROM   PdvCta GROUP BY PdvCta_Fwd, PdvCta_Sta " & _
                        "HAVING (NOT (PdvCta_Fwd = 'f')) AND (PdvCta_Sta = '0')"
                Case "1"
                    ' A Nothing mEmpX becomes an empty string, so the comparisons below treat it
                    ' as no filter.
                    If mEmpX = Nothing Then
                        mEmpX = ""
                    End If
                    Select Case mintMP
                        Case 0
                            If mEmpX = "" Then
                                strSum = "SELECT SUM(PdvCta_SubCalc) AS aSub, PdvCta_Fwd AS aFwd, PdvCta_Sta AS aSta " & _
                                    "FROM   PdvCta GROUP BY PdvCta_Fwd, PdvCta_Sta " & _
                                    "HAVING (NOT (PdvCta_Fwd = 'f')) AND (PdvCta_Sta = '0')"
                            Else
                                ' The filtered query's first column is aSubCalc, which is what
                                ' ExecuteScalar returns. The unfiltered queries group by Fwd and
                                ' Sta, so only the first qualifying group's sum is read.
                                strSum = "SELECT SUM(PdvCta_SubCalc) AS aSubCalc, " & _
                                    "SUM(PdvCta_IvaCalc) AS aIva, SUM(PdvCta_91) AS a91, SUM(PdvCta_92) AS a92, " & _
                                    "SUM(PdvCta_93) AS a93, SUM(PdvCta_Pro) AS aPro, SUM(PdvCta_Cam) AS aCam, " & _
                                "PdvCta_Caj AS aCaj FROM   PdvCta WHERE (PdvCta_91 + PdvCta_92) > '0' AND PDVcTA_93 = '0' AND " & _
                                    "(NOT (PdvCta_Fwd = 'f')) AND (PdvCta_StaAbi = '1')  AND PdvCta_Caj = " & _
                                    PreparaStr(mEmpX) & "GROUP BY PdvCta_Caj"
                            End If
                        Case 1
                            If mEmpX = "" Then
                                strSum = "SELECT SUM(PdvCta_SubCalc) AS aSub, PdvCta_Fwd AS aFwd, PdvCta_Sta AS aSta " & _
                                  "FROM   PdvCta GROUP BY PdvCta_Fwd, PdvCta_Sta " & _
                                  "HAVING (NOT (PdvCta_Fwd = 'f')) AND (PdvCta_Sta = '0')"
                            Else
                                strSum = "SELECT SUM(PdvCta_SubCalc) AS aSubCalc, " & _
                                "SUM(PdvCta_IvaCalc) AS aIva, SUM(PdvCta_91) AS a91, SUM(PdvCta_92) AS a92, " & _
                                "SUM(PdvCta_93) AS a93, SUM(PdvCta_Pro) AS aPro, SUM(PdvCta_Cam) AS aCam, " & _
                                "PdvCta_Caj AS aCaj FROM   PdvCta WHERE (PdvCta_91 + PdvCta_92) = '0' AND PDVcTA_93 > '0' AND " & _
                                    "(NOT (PdvCta_Fwd = 'f')) AND (PdvCta_StaAbi = '1')  AND PdvCta_Caj = " & _
                                    PreparaStr(mEmpX) & "GROUP BY PdvCta_Caj"
                            End If
                    End Select
            End Select

            cmdSum = New SqlCommand(strSum, cnnBDSum)

            Try
                trow = cmdSum.ExecuteScalar
                If IsDBNull(trow) Then
                    decTotal = 0
                Else
                    decTotal = trow
                End If
            Catch E1
                decTotal = 0
            End Try
            ' mdecTotal tells Traer_ventaPdv whether to continue. A zero total closes the
            ' connection and returns before any slot is filled.
            mdecTotal = decTotal
            If mdecTotal = 0 Then
                cnnBDSum.Close()
                cnnBDSum.Dispose()
                Exit Sub
            End If

            Select Case Mid(modVecCnt, 28, 1)
                Case "0"
                    strSum = "SELECT SUM(PdvCta_IvaCalc) AS aSub, PdvCta_Fwd AS aFwd, PdvCta_Sta AS aSta " & _
                      "FROM   PdvCta GROUP BY PdvCta_Fwd, PdvCta_Sta " & _
                      "HAVING (NOT (PdvCta_Fwd = 'f')) AND (PdvCta_Sta = '0')"
                Case "1"
                    Select Case mintMP
                        Case 0
                            If mEmpX = "" Then
                                strSum = "SELECT SUM(PdvCta_IvaCalc) AS aSub, PdvCta_Fwd AS aFwd, PdvCta_Sta AS aSta " & _
                                "FROM   PdvCta GROUP BY PdvCta_Fwd, PdvCta_Sta " & _
                                "HAVING (NOT (PdvCta_Fwd = 'f')) AND (PdvCta_Sta = '0')"
                            Else
                                strSum = "SELECT SUM(PdvCta_IvaCalc) AS aIva FROM   PdvCta WHERE (PdvCta_91 + PdvCta_92) > '0' AND PDVcTA_93 = '0' AND " & _
                                    "(NOT (PdvCta_Fwd = 'f')) AND (PdvCta_StaAbi = '1')  AND PdvCta_Caj = " & _
                                    PreparaStr(mEmpX)
                            End If
                        Case 1
                            If mEmpX = "" Then
                                strSum = "SELECT SUM(PdvCta_IvaCalc) AS aSub, PdvCta_Fwd AS aFwd, PdvCta_Sta AS aSta " & _
                                  "FROM   PdvCta GROUP BY PdvCta_Fwd, PdvCta_Sta " & _
                                  "HAVING (NOT (PdvCta_Fwd = 'f')) AND (PdvCta_Sta = '0')"
                            Else
                                strSum = "SELECT SUM(PdvCta_IvaCalc) AS aIva FROM   PdvCta WHERE (PdvCta_91 + PdvCta_92) = '0' AND PDVcTA_93 > '0' AND " & _
                                    "(NOT (PdvCta_Fwd = 'f')) AND (PdvCta_StaAbi = '1')  AND PdvCta_Caj = " & _
                                    PreparaStr(mEmpX)
                            End If
                    End Select
            End Select

            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                trow2 = cmdSum.ExecuteScalar
                If IsDBNull(trow2) Then
                    decIva = 0
                Else
                    decIva = trow2
                End If
            Catch E2
                decIva = 0
            End Try
            If decTotal = 0 Then
                Inicia_camposCalcular()
                If mMet = 0 Then
                    strMensaje = "No tiene venta registrada "
                    MessageBox.Show(strMensaje, "Comunicación remota", MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
                End If
                Exit Sub
            End If

            decTotalIva = decTotal + decIva

            ' Super-category totals 1 to 8 come from the first character of the PLU code, skipping
            ' rows marked V or f. Each total is stored net of tax in slots 1 to 8 and kept gross
            ' in decTotalSup for the grouping below.
            For intI = 1 To 8
                Select Case Mid(modVecCnt, 28, 1)
                    Case "0"
                        strPlu2 = "SELECT SUBSTRING(PdvCdx_Plu, 1, 1) AS aPlu, PdvCdx_Vod AS aVod, " & _
                            "PdvCdx_Fwd AS aFwd, SUM(PdvCdx_Sub) AS aSub " & _
                            "FROM  PdvCdx GROUP BY PdvCdx_Vod, PdvCdx_Fwd, SUBSTRING(PdvCdx_Plu, 1, 1) " & _
                            "HAVING (NOT (PdvCdx_Vod = 'V')) AND (NOT (PdvCdx_Fwd = 'f')) AND " & _
                            "(SUBSTRING(PdvCdx_Plu, 1, 1) = " & PreparaStr(intI.ToString) & ")"
                    Case "1"
                        Select Case mintMP
                            Case 0
                                If mEmpX = "" Then
                                    strPlu2 = "SELECT SUBSTRING(PdvCdx_Plu, 1, 1) AS aPlu, PdvCdx_Vod AS aVod, " & _
                                        "PdvCdx_Fwd AS aFwd, SUM(PdvCdx_Sub) AS aSub " & _
                                        "FROM  PdvCdx GROUP BY PdvCdx_Vod, PdvCdx_Fwd, SUBSTRING(PdvCdx_Plu, 1, 1) " & _
                                        "HAVING (NOT (PdvCdx_Vod = 'V')) AND (NOT (PdvCdx_Fwd = 'f')) AND " & _
                                        "(SUBSTRING(PdvCdx_Plu, 1, 1) = " & PreparaStr(intI.ToString) & ")"
                                Else
                                    strPlu2 = "SELECT SUM(PdvCta_IvaCalc) AS aIva FROM   PdvCta WHERE (PdvCta_91 + PdvCta_92) > '0' AND PDVcTA_93 = '0' AND " & _
                                        "(NOT (PdvCta_Fwd = 'f')) AND (PdvCta_StaAbi = '1')  AND PdvCta_Caj = " & _
                                        PreparaStr(mEmpX)
                                End If

                            Case 1
                                If mEmpX = "" Then
                                    strPlu2 = "SELECT SUBSTRING(PdvCdx_Plu, 1, 1) AS aPlu, PdvCdx_Vod AS aVod, " & _
                                        "PdvCdx_Fwd AS aFwd, SUM(PdvCdx_Sub) AS aSub " & _
                                        "FROM  PdvCdx GROUP BY PdvCdx_Vod, PdvCdx_Fwd, SUBSTRING(PdvCdx_Plu, 1, 1) " & _
                                        "HAVING (NOT (PdvCdx_Vod = 'V')) AND (NOT (PdvCdx_Fwd = 'f')) AND " & _
                                        "(SUBSTRING(PdvCdx_Plu, 1, 1) = " & PreparaStr(intI.ToString) & ")"
                                Else
                                    strPlu2 = "SELECT SUM(PdvCta_IvaCalc) AS aIva FROM   PdvCta WHERE (PdvCta_91 + PdvCta_92) = '0' AND PDVcTA_93 > '0' AND " & _
                                        "(NOT (PdvCta_Fwd = 'f')) AND (PdvCta_StaAbi = '1')  AND PdvCta_Caj = " & _
                                        PreparaStr(mEmpX)
                                End If
                        End Select
                End Select

                Leer_Dav()
                Try
                    decTotalSup(intI) = davPlu2.Item(0).Item("aSub")
                Catch E As Exception
                    decTotalSup(intI) = 0
                End Try

                If decTotalSup(intI) <> 0 Then
                    modImpIntVta(intI) = decTotalSup(intI) / (1 + decIvaPor)
                Else
                    modImpIntVta(intI) = 0
                End If

                If decTotalSup(intI) <> 0 Then
                    modImpIntVta(intI) = decTotalSup(intI) / (1 + decIvaPor)
                Else
                    modImpIntVta(intI) = 0
                End If
            Next

            If decTotal <> 0 Then
                ' Unlike Exhibe_venta, this method keeps the gross total in slot 9 instead of
                ' dividing it by the tax factor.
                modImpIntVta(9) = decTotal
            Else
                modImpIntVta(9) = 0
            End If

            'obtener las supercategorias a las que pertenecen los parametros
            intSup = 1
            Do While intSup <= 8
                Try
                    ' Each character of modVecSup assigns one super-category to a group from 1 to
                    ' 5 in decTip, and an empty or non-numeric character falls back to group 4.
                    ' For example, "11223345" sends categories 1 and 2 to group 1 and category 8
                    ' to group 5. A digit above 5 falls outside decTip and ends the method through
                    ' the outer catch.
                    intCla = Mid(modVecSup, intSup, 1)
                Catch E As Exception
                    intCla = 4
                End Try

                decTip(intCla) += decTotalSup(intSup)
                intSup += 1
            Loop

            'para colocar supercategorias
            For intI = 1 To 5
                ' Groups 1 to 5 are stored net of tax in slots 10 to 14.
                If decTip(intI) <> 0 Then
                    modImpIntVta(intI + 9) = decTip(intI) / (1 + decIvaPor)
                Else
                    modImpIntVta(intI + 9) = 0
                End If
            Next

            If decIva <> 0 Then
                modImpIntVta(15) = decIva
            Else
                modImpIntVta(15) = 0
            End If

            Try
                decTem = modImpIntVta(9)
            Catch G As Exception
                decTem = 0
            End Try
            Try
                decTem2 = modImpIntVta(15)
            Catch H As Exception
                decTem2 = 0
            End Try
            decTem = decTem + decTem2

            If decTem <> 0 Then
                modImpIntVta(16) = decTem
            Else
                modImpIntVta(16) = 0
            End If

            ' decIva97 is reset here and not changed again in this method, so slot 27 is always 0
            ' on this path.
            decIva97 = 0
            decCam = 0

            Select Case Mid(modVecCnt, 28, 1)
                Case "0"
                    ' Returns one row of sums over PdvCta: payment columns 91 to 99, change, tips,
                    ' and aEfeNet = 91 + change - tips. The filtered variants use the same row
                    ' conditions as the total query.
                    strPlu2 = "SELECT SUM(PdvCta_91) AS a91, SUM(PdvCta_92) AS a92, " & _
                        "SUM(PdvCta_93) AS a93, SUM(PdvCta_94) AS a94, SUM(PdvCta_95) AS a95, " & _
                        "SUM(PdvCta_96) AS a96, SUM(PdvCta_97) AS a97, SUM(PdvCta_98) AS a98, " & _
                        "SUM(PdvCta_99) AS a99, SUM(PdvCta_Cam) AS aCam, " & _
                        "SUM(PdvCta_91 + PdvCta_Cam - PdvCta_Pro) AS aEfeNet, " & _
                        "SUM(PdvCta_Pro) AS aPro, SUM(PdvCta_SubCalc) AS aSub, " & _
                        "SUM(PdvCta_IvaCalc) AS aIva FROM PdvCta"

                Case "1"
                    Select Case mintMP
                        Case 0
                            If mEmpX = "" Then
                                strPlu2 = "SELECT SUM(PdvCta_91) AS a91, SUM(PdvCta_92) AS a92, " & _
                                    "SUM(PdvCta_93) AS a93, SUM(PdvCta_94) AS a94, SUM(PdvCta_95) AS a95, " & _
                                    "SUM(PdvCta_96) AS a96, SUM(PdvCta_97) AS a97, SUM(PdvCta_98) AS a98, " & _
                                    "SUM(PdvCta_99) AS a99, SUM(PdvCta_Cam) AS aCam, " & _
                                    "SUM(PdvCta_91 + PdvCta_Cam - PdvCta_Pro) AS aEfeNet, " & _
                                    "SUM(PdvCta_Pro) AS aPro, SUM(PdvCta_SubCalc) AS aSub, " & _
                                    "SUM(PdvCta_IvaCalc) AS aIva FROM PdvCta"
                            Else
                                strPlu2 = "SELECT SUM(PdvCta_91) AS a91, SUM(PdvCta_92) AS a92, " & _
                                    "SUM(PdvCta_93) AS a93, SUM(PdvCta_94) AS a94, SUM(PdvCta_95) AS a95, " & _
                                    "SUM(PdvCta_96) AS a96, SUM(PdvCta_97) AS a97, SUM(PdvCta_98) AS a98, " & _
                                    "SUM(PdvCta_99) AS a99, SUM(PdvCta_Cam) AS aCam, " & _
                                    "SUM(PdvCta_91 + PdvCta_Cam - PdvCta_Pro) AS aEfeNet, " & _
                                    "SUM(PdvCta_Pro) AS aPro, SUM(PdvCta_SubCalc) AS aSub, " & _
                                    "SUM(PdvCta_IvaCalc) AS aIva FROM PdvCta WHERE (PdvCta_91 + PdvCta_92) > '0' AND PDVcTA_93 = '0' AND " & _
                                    "(NOT (PdvCta_Fwd = 'f')) AND (PdvCta_StaAbi = '1')  AND PdvCta_Caj = " & _
                                    PreparaStr(mEmpX)
                            End If
                        Case 1
                            If mEmpX = "" Then
                                strPlu2 = "SELECT SUM(PdvCta_91) AS a91, SUM(PdvCta_92) AS a92, " & _
                                        "SUM(PdvCta_93) AS a93, SUM(PdvCta_94) AS a94, SUM(PdvCta_95) AS a95, " & _
                                        "SUM(PdvCta_96) AS a96, SUM(PdvCta_97) AS a97, SUM(PdvCta_98) AS a98, " & _
                                        "SUM(PdvCta_99) AS a99, SUM(PdvCta_Cam) AS aCam, " & _
                                        "SUM(PdvCta_91 + PdvCta_Cam - PdvCta_Pro) AS aEfeNet, " & _
                                        "SUM(PdvCta_Pro) AS aPro, SUM(PdvCta_SubCalc) AS aSub, " & _
                                        "SUM(PdvCta_IvaCalc) AS aIva FROM PdvCta"
                            Else
                                strPlu2 = "SELECT SUM(PdvCta_91) AS a91, SUM(PdvCta_92) AS a92, " & _
                                        "SUM(PdvCta_93) AS a93, SUM(PdvCta_94) AS a94, SUM(PdvCta_95) AS a95, " & _
                                        "SUM(PdvCta_96) AS a96, SUM(PdvCta_97) AS a97, SUM(PdvCta_98) AS a98, " & _
                                        "SUM(PdvCta_99) AS a99, SUM(PdvCta_Cam) AS aCam, " & _
                                        "SUM(PdvCta_91 + PdvCta_Cam - PdvCta_Pro) AS aEfeNet, " & _
                                        "SUM(PdvCta_Pro) AS aPro, SUM(PdvCta_SubCalc) AS aSub, " & _
                                        "SUM(PdvCta_IvaCalc) AS aIva FROM PdvCta WHERE (PdvCta_91 + PdvCta_92) = '0' AND PDVcTA_93 > '0' AND " & _
                                        "(NOT (PdvCta_Fwd = 'f')) AND (PdvCta_StaAbi = '1')  AND PdvCta_Caj = " & _
                                        PreparaStr(mEmpX)
                            End If
                    End Select
            End Select

            Leer_Dav()
            Try
                decPropina = davPlu2.Item(0).Item("aPro")
            Catch E As Exception
                decPropina = 0
            End Try


            decEfeNet = 0
            dectarCre = 0
            decCorDsc = 0
            decCre = 0

            ' Payment types 1 to 9 fill slots 17 to 25, and type 1 takes the net cash figure
            ' aEfeNet instead of the raw PdvCta_91 sum. A NULL sum cannot convert to Decimal,
            ' which ends the method in the outer catch.
            If davPlu2.Count > 0 Then
                For intI = 1 To 9
                    Select Case intI
                        Case 1
                            decTotalPago(intI) = davPlu2.Item(0).Item("aEfeNet")
                            decEfeNet = decTotalPago(intI)
                        Case 2
                            decTotalPago(intI) = davPlu2.Item(0).Item("a92")
                            dectarCre = decTotalPago(intI)
                        Case 3
                            decTotalPago(intI) = davPlu2.Item(0).Item("a93")
                            decCre = decTotalPago(intI)
                        Case 4
                            decTotalPago(intI) = davPlu2.Item(0).Item("a94")
                            decCorDsc = decTotalPago(intI)
                        Case 5
                            decTotalPago(intI) = davPlu2.Item(0).Item("a95")
                        Case 6
                            decTotalPago(intI) = davPlu2.Item(0).Item("a96")
                        Case 7
                            decTotalPago(intI) = davPlu2.Item(0).Item("a97")
                        Case 8
                            decTotalPago(intI) = davPlu2.Item(0).Item("a98")
                        Case 9
                            decTotalPago(intI) = davPlu2.Item(0).Item("a99")
                    End Select
                    If decTotalPago(intI) <> 0 Then
                        modImpIntVta(intI + 16) = decTotalPago(intI)
                    Else
                        modImpIntVta(intI + 16) = 0
                    End If
                Next
            End If

            ' Reads row 0 even when the view is empty, as it is after a failed Leer_Dav; the
            ' resulting exception reaches the outer catch.
            decCambio = davPlu2.Item(0).Item("aCam")

            If decPropina <> 0 Then
                modImpIntVta(26) = decPropina
            Else
                modImpIntVta(26) = 0
            End If

            If decIva97 <> 0 Then
                modImpIntVta(27) = decIva97
            Else
                modImpIntVta(27) = 0
            End If

            ' Slot 28 holds net cash and slot 29 holds payment type 2. Slot 32 below is their sum,
            ' for example 490 + 670 = 1160.
            If decEfeNet <> 0 Then
                modImpIntVta(28) = decEfeNet
            Else
                modImpIntVta(28) = 0
            End If

            If dectarCre <> 0 Then
                modImpIntVta(29) = dectarCre
            Else
                modImpIntVta(29) = 0
            End If

            ' Payment type 4 is split into net in slot 30 and tax in slot 31. When modIva is not
            ' "1", the rate comes straight from modDecIva because decIvaPor is 0.
            If decCorDsc <> 0 Then
                If modIva = "1" Then
                    modImpIntVta(30) = decCorDsc / (1 + decIvaPor)
                Else
                    modImpIntVta(30) = decCorDsc / (1 + (modDecIva / 100))
                End If
            Else
                modImpIntVta(30) = 0
            End If

            If modIva = "1" Then
                decTem = decCorDsc - (decCorDsc / (1 + decIvaPor))
            Else
                decTem = decCorDsc - (decCorDsc / (1 + (modDecIva / 100)))
            End If

            If decTem <> 0 Then
                modImpIntVta(31) = decTem
            Else
                modImpIntVta(31) = 0
            End If

            If decEfeNet + dectarCre <> 0 Then
                modImpIntVta(32) = decEfeNet + dectarCre
            Else
                modImpIntVta(32) = 0
            End If

            If decCre <> 0 Then
                modImpIntVta(33) = decCre
            Else
                modImpIntVta(33) = 0
            End If

            ' Slot 34 is the tax part of slot 32. With modIva set to "1", 1160 / 1.16 = 1000, so
            ' slot 34 is 160. Otherwise decTem is the amount times (1 - rate): 1000 * 0.84 = 840,
            ' so slot 34 is 1000 - 840 = 160.
            If modIva = "1" Then
                Try
                    decTem = (decEfeNet + dectarCre) / (1 + decIvaPor)
                Catch G As Exception
                    decTem = 0
                End Try
            Else
                Try
                    decTem = (decEfeNet + dectarCre) * (1 - (modDecIva / 100))
                Catch G As Exception
                    decTem = 0
                End Try
            End If
            If decTem <> 0 Then
                modImpIntVta(34) = (decEfeNet + dectarCre) - decTem
            Else
                modImpIntVta(34) = 0
            End If

            ' Slot 35 applies the same split to payment type 3, held in decCre.
            If modIva = "1" Then
                Try
                    decTem = decCre / (1 + decIvaPor)
                Catch F As Exception
                    decTem = 0
                End Try
            Else
                Try
                    decTem = decCre * (1 - (modDecIva / 100))
                Catch F As Exception
                    decTem = 0
                End Try
            End If
            If decTem <> 0 Then
                modImpIntVta(35) = decCre - decTem
            Else
                modImpIntVta(35) = 0
            End If

            cnnBDSum.Close()
            cnnBDSum.Dispose()

        Catch E0 As Exception
            ' Any failure zeroes mdecTotal, so Traer_ventaPdv stops before the PLU step and before
            ' dropping the database. The message appears only when mMet is 0.
            mdecTotal = 0
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            If mMet = 0 Then
                MessageBox.Show(E0.Message.ToString, "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Runs strPlu2 against the per-day database into davPlu2, so callers set strPlu2 first. If the
    ''' query fails, an error box is shown and davPlu2 is left empty, not with the previous result.
    ''' Disposing the DataSet does not clear its tables, so the view stays readable.
    ''' </summary>
    Private Sub Leer_Dav()

        Try
            cnnBDPlu2.ConnectionString = modstrcnnBDPdv2
            cnnBDPlu2.Open()
            dapPlu2.SelectCommand = New SqlCommand(strPlu2, cnnBDPlu2)
            dasPlu2 = New DataSet
            dapPlu2.Fill(dasPlu2, "tabPlu2")
            datPlu2 = dasPlu2.Tables("tabPlu2")
            If Not dasPlu2 Is Nothing Then
                davPlu2 = New DataView
                davPlu2 = dasPlu2.Tables("tabPlu2").DefaultView
            End If
        Catch E As Exception
            davPlu2 = New DataView(New DataTable)
            MessageBox.Show(E.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu2.Dispose()
            dasPlu2.Dispose()
            cnnBDPlu2.Close()
            cnnBDPlu2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rounds the running totals to four decimal places. The arrays are left unchanged except for
    ''' decTip and decTotalPago(4).
    ''' </summary>
    Private Sub Redondear()
        'Redondar importes
        decTotal = Math.Round(decTotal, 4)
        For intR = 1 To 5
            decTip(intR) = Math.Round(decTip(intR), 4)
        Next
        decIva = Math.Round(decIva, 4)
        decAbierto = Math.Round(decAbierto, 4)
        decTotalPago(4) = Math.Round(decTotalPago(4), 4)
        decCancela = Math.Round(decCancela, 4)
        decPropina = Math.Round(decPropina, 4)
    End Sub

    ''' <summary>
    ''' Within mstrPathCnt, saves VA-prefixed copies of pos-b, pos-b.xxx, order1.que and
    ''' PLUtoCSV.csv. Each copy ignores its own error.
    ''' </summary>
    Private Sub Respalda_ventaAnterior()
        ChDir(mstrPathCnt)
        Try
            FileCopy(strPosb, "VA" & strPosb)
        Catch E1 As Exception
        End Try
        Try
            FileCopy(strPosbxxx, "VA" & strPosbxxx)
        Catch E2 As Exception
        End Try
        Try
            FileCopy(strOrder1, "VA" & strOrder1)
        Catch E1 As Exception
        End Try
        Try
            FileCopy(strPluToCsv, "VA" & strPluToCsv)
        Catch E1 As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only message 1 exists: a Yes/No question whose answer the toolbar handler reads from
    ''' Respuesta.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Esta fecha de venta ya fué registrada." & Chr(13) & _
                    "Desea volver a calcular la póliza?.", "Aviso!", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Reads account rows 01 to intMax one at a time through Leer_Registro. bolError is reset so
    ''' that only the first load error of this pass is shown.
    ''' </summary>
    Private Sub Carga_Titulos()
        intP = 0
        bolError = False
        ' intI is a form field that Leer_Registro also reads to choose the slot, so the loop index
        ' is the slot number.
        For intI = 1 To intMax
            strI = Format(intI, "00")
            Leer_Registro()
        Next
    End Sub

    ''' <summary>
    ''' Looks up one CntVta row by the number in strI. For numbers above 35, it stores the row's
    ''' third column, trimmed, as the PLU code of slot intI and zeroes that slot's amount. A missing
    ''' row, or a third column that is not a string, leaves the slot unchanged.
    ''' </summary>
    Private Sub Leer_Registro()
        Dim E1 As Exception

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntVta WHERE CntVta_Num = " & PreparaStr(strI)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read() Then
                    If intI > 35 Then
                        Try
                            PluC(intI) = darCnt.GetString(2).Trim
                            PluI(intI) = 0
                        Catch G As Exception
                        End Try
                    End If
                End If
            End If
        Catch E1
            ' Errors are shown only when mMet is 0, and only once per Carga_Titulos pass.
            If Not bolError And mMet = 0 Then
                MessageBox.Show("Error al cargar títulos: " & E1.Message, "Error", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End If
            bolError = True
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then
                darCnt.Close()
            End If
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes the statement in strDatos on the accounting database and shows any error with the
    ''' Err object's number and description.
    ''' </summary>
    Private Sub Actualiza_datos()
        Dim E1 As Exception

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch E1
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Zeroes decTotalPago, decTotalLoc, the super-category totals, PluI and every modImpIntVta
    ''' slot from 1 to 55. It must run before Traer_ventaPdv, which adds into PluI and skips the
    ''' slots it does not compute.
    ''' </summary>
    Private Sub Inicializar_variables()
        For intI = 1 To 9
            decTotalPago(intI) = 0
            decTotalLoc(intI) = 0
        Next
        For intI = 1 To 8
            decTotalSup(intI) = 0
            decSupP(intI) = 0
        Next
        For intI = 1 To 55
            PluI(intI) = 0
            modImpIntVta(intI) = 0
        Next
    End Sub

    ''' <summary>
    ''' Limits the date picker to the operating month modMesOpe of year modAno. In the current month
    ''' the range runs to today and today is selected. Otherwise it runs to day modDia of that month
    ''' and the first day is selected.
    ''' </summary>
    Private Sub Rango_Fecha()
        If Val(modAno) = Val(Today.Year.ToString) Then
            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                Me.dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
                Me.dtpFecha.MaxDate = Today.Date
                Me.dtpFecha.Text = Today.ToString
            Else
                Me.dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
                Me.dtpFecha.MaxDate = New Date(modAno, Val(modMesOpe), modDia)
                Me.dtpFecha.Text = New Date(modAno, Val(modMesOpe), 1).ToShortDateString
            End If
        Else
            Me.dtpFecha.MinDate = New Date(modAno, Val(modMesOpe), 1)
            Me.dtpFecha.MaxDate = New Date(modAno, Val(modMesOpe), modDia)
            Me.dtpFecha.Text = New Date(modAno, Val(modMesOpe), 1).ToShortDateString
        End If
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL string literal by doubling quotes and trimming outer spaces, so "
    ''' a'b " becomes 'a''b'. Blank input, or Nothing (which makes Trim throw), gives the word NULL.
    ''' Under SQL Server's default ANSI_NULLS setting, an = comparison against NULL matches no row.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Try
            If strValor.Trim = "" Then
                Return "NULL"
            End If
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim() & "'"
        Catch E1 As Exception
            Return "NULL"
        End Try

    End Function

    ''' <summary>
    ''' Fills indexes 0 to 7 of the 11-entry message table; the remaining entries stay Nothing.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Writes five one-record files, Temp1.dat to Temp5.dat, into strPathDocs, each holding one
    ''' module path or title. Borrar_Temp removes the same five names.
    ''' </summary>
    Private Sub Crear_Temps()
        ChDir(strPathDocs)
        strTem = "Temp1.dat"
        strArch = modPathSvrZalvirioSqlHtp
        Grabar_Temp()

        strTem = "Temp2.dat"
        strArch = modPathCarpPcHtp
        Grabar_Temp()

        strTem = "Temp3.dat"
        strArch = modPathCarpSvrZalvirioHtp
        Grabar_Temp()

        strTem = "Temp4.dat"
        strArch = modArchHtp
        Grabar_Temp()

        strTem = "Temp5.dat"
        strArch = modTitHtp
        Grabar_Temp()

    End Sub

    ''' <summary>
    ''' Replaces the file named by strTem with a random-access file of 128-byte records and writes
    ''' strArch as record 1 through strRegTem. Errors in either step are ignored.
    ''' </summary>
    Private Sub Grabar_Temp()
        Dim e As Exception

        Try
            Kill(strTem)
        Catch e
        End Try

        strRegTem.RegTem = strArch

        Try
            FileOpen(1, strTem, OpenMode.Random, OpenAccess.Default, OpenShare.Default, _
                128)

            FilePut(1, strRegTem)
            FileClose(1)
        Catch E
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the five temp files from strPathDocs by setting strTem to each name and calling
    ''' Borra.
    ''' </summary>
    Private Sub Borrar_Temp()
        ChDir(strPathDocs)

        strTem = "Temp1.dat"
        Borra()

        strTem = "Temp2.dat"
        Borra()

        strTem = "Temp3.dat"
        Borra()

        strTem = "Temp4.dat"
        Borra()

        strTem = "Temp5.dat"
        Borra()

    End Sub

    Private Sub Borra()
        Dim e As Exception

        Try
            Kill(strTem)
        Catch e
        End Try

    End Sub

    ''' <summary>
    ''' Loads the one-character PLU keys and stores the names by row position: row 0 goes to
    ''' strSupT(1), row 1 to strSupT(2), and so on. The slot therefore follows row order, not the
    ''' key value. Reading stops at the first key above 8.
    ''' </summary>
    Private Sub Obtener_nombres_supercategoriasPdv()

        Dim E1 As Exception
        Dim E2 As Exception

        Cargar_Sup()
        For intI = 0 To davPlu.Count - 1
            Try
                intSup = davPlu.Item(intI).Item("aCve")
            Catch E1
                intSup = 0
            End Try
            Try
                strDes = davPlu.Item(intI).Item("aDes").Trim
            Catch E2
                strDes = ""
            End Try
            If intSup > 8 Then
                Exit Sub
            Else
                strSupT(intI + 1) = strDes
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads parameter row 0001 from PdvPrm through modstrcnnBDPdv and takes its column at ordinal
    ''' 18 as strVecSup. The default of eight "4" characters applies when the row or column cannot
    ''' be read. It puts every super-category in group 4, the same fallback Exhibe_ventaPdv uses for
    ''' each unreadable character.
    ''' </summary>
    Private Sub Leer_Prm()
        Dim E1 As Exception

        Try
            strVecSup = StrDup(8, "4")
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read() Then
                    Try
                        strVecSup = darPlu.GetString(18)
                    Catch E As Exception
                        strVecSup = StrDup(8, "4")
                    End Try
                End If
            End If

        Catch E1
            MessageBox.Show(E1.Message.ToString)
        Finally
            cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

End Class
End Namespace
