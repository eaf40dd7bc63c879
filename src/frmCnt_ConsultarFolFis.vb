' Lists the CFDI invoice XML files of one folder (sales, purchases, payment receipts or payroll)
' in a grid, filters the grid, shows the parsed fields of a chosen file and checks that file's
' status through a web service. Opening a view runs Cargar_ListBox, Carga_Cdx and Cargar_vista in
' that order. The first counts the files for the progress bar, the second builds a table with one
' placeholder row, and the third parses each file with Asignar_campos and adds it through
' Registrar_EnGrid. Parsed values pass between methods in shared form fields such as strSer,
' strFol, strUuid and strTxt, not in parameters, so each parse overwrites the previous one.
' Purchase files whose UUID already has a CntCdx row can be moved to an Xml subfolder, and on
' closing the shown labels are copied into mUuid, mRfc, mFol, mdecTot and mFile.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml

Namespace TeldeLio
Public Class frmCnt_ConsultarFolFis
    'Datatables para conexion con Base de datos
    Dim cnnBDCnt As New SqlClient.SqlConnection
    ''' <summary>
    ''' Mover_ArchivosXML opens this second connection once and shares it with every Leer_Asignacion
    ''' call in its loop, so Leer_Asignacion needs it already open; cnnBDCnt is used only by
    ''' Carga_Cdx.
    ''' </summary>
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim dapCardex As New SqlClient.SqlDataAdapter
    Dim strCardex As String
    'Objetos para exhibir grid de cardex
    Dim dapCdx As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Carga_Cdx sets this to the DefaultView of the table it builds. Cargar_vista adds rows to it,
    ''' Ejecuta_Proceso filters it, and the grid, Mover_ArchivosXML and grdCdx_Click index it by the
    ''' grid's current row.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    'Para consulta de datos del cardex
    Dim dapCdx2 As New SqlClient.SqlDataAdapter
    Dim davCdx2 As New DataView
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim strCdx2 As String
    Dim opfExplorador As New OpenFileDialog
    Dim strPathCfdCom As String
    Dim strPathCfdVta As String
    ''' <summary>
    ''' Folder of the current view. Each Exhibe_Xml* sets it before Cargar_ListBox and Cargar_vista
    ''' enumerate the *.XML files in it.
    ''' </summary>
    Dim strPathCfd As String
    Dim strPathCfdNom As String
    Dim strPF, strDir As String
    ''' <summary>
    ''' Full path of the XML being parsed or shown. Cargar_vista leaves it at the last file of the
    ''' folder, and a grid click or the file dialog sets it to the chosen file. Validar_Xml sends it
    ''' to RevisarCFDI, and button 8 is enabled only while it is nonempty.
    ''' </summary>
    Dim strTxt As String
    Dim strLinea As String
    Dim strArch As String
    Dim strFolX As String
    Dim strArchX As String
    ''' <summary>
    ''' 0 in the sales view, where Asignar_campos reads the counterpart from cfdi:Receptor; 1 in the
    ''' other views, which read cfdi:Emisor.
    ''' </summary>
    Dim intSta As Integer
    Dim intErr As Integer
    ''' <summary>
    ''' Cargar_ListBox sets this to the number of files listed, and Cargar_vista copies it into
    ''' intMax for the progress bar. Mover_ArchivosXML reuses it for the number of files moved.
    ''' </summary>
    Dim intKont As Integer
    Dim intMax As Integer
    Dim intI As Integer
    Dim stmRuta As Stream
    Dim strSer As String
    Dim strArc As String
    Dim strFol As String
    Dim strFec As String
    Dim strRfc As String
    Dim strNom As String
    Dim strUuid As String
    Dim strSub As String
    Dim strIva As String
    Dim strTot As String
    Dim strArchErr As String
    Dim strFue As String
    Dim strDes As String
    Dim decSub As Decimal
    Dim secIva As Decimal
    Dim decTot As Decimal
    'filtros de búsqueda
    Dim strFilSer As String
    Dim strFilFol As String
    Dim strFilRfc As String
    Dim strFilNom As String
    Dim strFiltro As String
    Dim strIvaRet As String
    Dim strIsrRet As String
    Dim strNomImp As String
    'Para CFDI
    Dim strXml As String
    Dim strFile As String
    ''' <summary>
    ''' True while the form loads, so the filter boxes can be cleared without each TextChanged
    ''' running Procesa_grid; Load sets it False at its end.
    ''' </summary>
    Dim bload As Boolean = True
    Dim strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    ''' <summary>
    ''' Evaluated when the form is constructed. The first two characters of the current directory
    ''' are its drive, so a current directory of D:\Apps gives D:\SierraDocs. Cargar_vista writes
    ''' its error log here.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    Dim proProc As New Process
    Dim Respuesta As Object
    Dim dr1, dr2 As DataRow
    ''' <summary>
    ''' Result of Leer_Asignacion: True only when a CntCdx row with the current UUID was read.
    ''' </summary>
    Dim bolAsig As Boolean
    Dim bolTipDoc As Boolean
    Dim strMensaje As String
    ''' <summary>
    ''' Asignar_campos sets this once it finds a version attribute under either spelling.
    ''' </summary>
    Dim bolVer As Boolean
    Dim strVersion As String
    Dim strPathCfdRep As String

    Private Sub frmCnt_ConsultarFolFis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A processor architecture of AMD64 selects the x86 Program Files folder, and any other
        ' value selects the plain one. Exhibe_ArchivoTxt appends the utilities folder to this path
        ' to find notepad.exe.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' modCnx 0 or 2 keeps the documents on the drive of the current directory. modCnx 1 builds
        ' a UNC path to the share named c on the machine named by modNomSvrSql. Each path ends
        ' with modAno as its last folder, and any other modCnx value leaves all four paths unset.
        Select Case modCnx
            Case 0, 2 'Kasa
                strPathCfdCom = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Compras\Cfd\" & modAno
                strPathCfdVta = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Ventas\Cfd\" & modAno
                strPathCfdNom = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Cfd\" & modAno
                strPathCfdRep = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Compras\CfdRe\" & modAno
            Case 1  'Servidor Windows
                strPathCfdCom = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Compras\Cfd\" & modAno
                strPathCfdVta = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Ventas\Cfd\" & modAno
                strPathCfdNom = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Nomina\Cfd\" & modAno
                strPathCfdRep = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Compras\CfdRe\" & modAno
        End Select
        ' The folders are created before Iniciar_Forma runs, because the view it opens lists files
        ' with GetFiles and so needs the folder to exist.
        Verificar_CarpetaFE()
        Iniciar_Forma()
        Inicializa_Filtros()
        ' These start empty here; Asigna_campos fills them again when the form closes through
        ' toolbar button 4.
        mUuid = ""
        mdecTot = 0
        ' Mid is 1-based, so this tests the 23rd character of modVecCnt, which switches on moving
        ' already assigned purchase XMLs at load. bload is still True, so the reloads inside
        ' Mover_ArchivosXML do not trigger filtering.
        If Mid(modVecCnt, 23, 1) = "1" Then Mover_ArchivosXML()
        bload = False
        strTxt = ""
        ' Button 8 (validate) stays off until a file is clicked or picked, because strTxt was just
        ' cleared.
        ToolBar1.Buttons(8).Enabled = False
        txtFol.Focus()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Buttons are matched by their index in ToolBar1.Buttons, so reordering the toolbar
        ' changes which case runs.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 2 'refrescar
                Cursor.Current = Cursors.WaitCursor
                Iniciar_Forma()
                Inicializa_Filtros()
                strTxt = ""
                ToolBar1.Buttons(8).Enabled = False
                Cursor.Current = Cursors.Default
            Case 4  'salir
                Try
                    ' Copies the labels into mUuid, mRfc, mFol, mdecTot and mFile before closing.
                    ' If this or Close raises, the exception is swallowed and the form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6
                Respuesta = MessageBox.Show("Este proceso mueve todos los documentos XML asignados" & Chr(13) & _
                                            "a una póliza contable de compras, a la carpeta \Xml." & Chr(13) & _
                                            "Confirmar...", "Verificar XMLs...", _
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button2)
                ' Respuesta holds a DialogResult. Yes has the value 6 in both DialogResult and
                ' MsgBoxResult, so the comparison across the two enums holds.
                If Respuesta = MsgBoxResult.Yes Then
                    Mover_ArchivosXML()
                    Beep()
                    ' Here intKont is the moved count, which Mover_ArchivosXML restores after its
                    ' own reload.
                    If intKont > 0 Then
                        MessageBox.Show("Fueron respaldados " & intKont.ToString & " documentos XML ya asignados.", _
                                        "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Reloads the view and clears the filters again, so the grid no longer
                        ' lists the moved files.
                        Inicia_Proceso()
                        mUuid = ""
                        mdecTot = 0
                        bload = False
                        txtFol.Focus()
                    Else
                        MessageBox.Show("No se localizó ningún documento XML asignado.", _
                                                        "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            Case 8
                Cursor.Current = Cursors.WaitCursor
                ' Checks whichever file strTxt currently names.
                Validar_Xml()
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub Mover_ArchivosXML()
        ' The connection stays open for the whole loop so each Leer_Asignacion can query on it; it
        ' is closed and disposed after the loop.
        cnnBDCnt2.ConnectionString = modstrcnnBDCnt
        cnnBDCnt2.Open()
        intKont = 0
        ' Each row is visited by moving CurrentRowIndex over davCdx.Count. With a RowFilter
        ' active, Count and the indexes cover only the filtered rows, so only those files can be
        ' moved.
        For intI = 0 To davCdx.Count - 1
            grdCdx.CurrentRowIndex = intI
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            Try
                ' A row without a usable UUID gets an empty string. Leer_Asignacion then binds it
                ' as NULL, bolAsig stays False and the file is not moved.
                strUuid = davCdx.Item(grdCdx.CurrentRowIndex)("aUuid").Trim
            Catch ex As Exception
                strUuid = ""
            End Try
            Try
                ' aArc holds the full path, but only the file name is kept because the source and
                ' destination are rebuilt below. If this fails, strFile keeps the name from the
                ' previous row.
                strXml = davCdx.Item(grdCdx.CurrentRowIndex)("aArc").Trim
                strFile = My.Computer.FileSystem.GetName(strXml)
            Catch ex As Exception
                strXml = ""
            End Try
            Leer_Asignacion()
            If bolAsig = True Then
                ' The file is copied and then deleted. If FileCopy raises, the exception skips
                ' Kill and the count, so the original stays where it was. The source is always
                ' taken from strPathCfdCom, whatever folder the view shows.
                Try
                    strFue = strPathCfdCom & "\" & strFile
                    strDes = strPathCfdCom & "\Xml\" & strFile
                    strArchX = strPathCfdCom & "\" & strFile
                    FileCopy(strFue, strDes)
                    Kill(strArchX)
                    intKont = intKont + 1
                Catch ex As Exception
                End Try
            End If
        Next
        ' Puts the cursor back on the first row after the loop left it on the last one.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
        cnnBDCnt2.Close()
        cnnBDCnt2.Dispose()
        ' Reloads the list so moved files drop out of the grid. The reload recounts intKont, so
        ' the moved count is restored afterwards.
        Dim intMov As Integer = intKont
        Iniciar_Forma()
        Inicializa_Filtros()
        intKont = intMov
    End Sub

    Private Sub Inicia_Proceso()
        Iniciar_Forma()
        Inicializa_Filtros()
        ' Reloads the list and grid for the current strPathCfd after Iniciar_Forma has opened a
        ' view. The ListBox is cleared first because Cargar_ListBox only appends to it.
        ListBox1.Items.Clear()
        Cargar_ListBox()
        Carga_Cdx()
        Cargar_vista()
    End Sub

    Private Sub Leer_Asignacion()
        Try
            bolAsig = False
            ' The query is parameterized on the UUID. Nothing or a blank UUID is bound as DBNull,
            ' which an equality test does not match under default SQL Server NULL handling, so
            ' bolAsig stays False.
            strCdx2 = "SELECT * FROM CntCdx WHERE CntCdx_Uuid = @Uuid"
            cmdCdx2 = New SqlCommand(strCdx2, cnnBDCnt2)
            If strUuid Is Nothing OrElse strUuid.Trim = "" Then
                cmdCdx2.Parameters.AddWithValue("@Uuid", DBNull.Value)
            Else
                cmdCdx2.Parameters.AddWithValue("@Uuid", strUuid.Trim)
            End If
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCnt2)
            ' Runs on cnnBDCnt2, which the caller must already have opened. Only whether a first
            ' row exists matters, not its columns.
            darCdx2 = cmdCdx2.ExecuteReader
            If darCdx2.HasRows Then
                If darCdx2.Read Then
                    bolAsig = True
                End If
            End If
        Catch ex As Exception
            ' On a query error the message is shown and bolAsig keeps the False set above, so the
            ' caller treats the file as unassigned; Finally still runs.
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            cmdCdx2.Dispose()
            dapCdx2.Dispose()
            ' Closing the reader frees the connection for the next command, since a SqlConnection
            ' allows only one open reader at a time by default.
            If darCdx2 IsNot Nothing Then darCdx2.Close()
        End Try
    End Sub

    Private Sub txtSer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSer.TextChanged
        ' Each keystroke in any of the four filter boxes reapplies the whole filter, except while
        ' bload is True.
        If bload = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub txtFol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFol.TextChanged
        If bload = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub txtRfc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRfc.TextChanged
        If bload = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub txtNom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNom.TextChanged
        If bload = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' -1 means the grid has no current row, for example after a filter that matches nothing.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
            Try
                ' aArc is the full path, which Asignar_campos loads again from disk, so the labels
                ' show the file's current contents rather than the grid cells.
                strTxt = davCdx.Item(grdCdx.CurrentRowIndex)("aArc").ToString.Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            ' The validate button follows strTxt first. Asignar_campos then overwrites the shared
            ' str fields, which Exhibe_campos copies to the labels.
            Verificar_BotonValidar()
            Asignar_campos()
            Exhibe_campos()
        End If
    End Sub

    Private Sub btnVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVta.Click
        Exhibe_XmlVentas()
    End Sub

    Private Sub Exhibe_XmlVentas()
        ListBox1.Items.Clear()
        ' intSta must be set before Cargar_vista, because Asignar_campos uses it to read the
        ' customer (Receptor) for sales and the issuer (Emisor) otherwise.
        intSta = 0
        grdCdx.CaptionText = "FACTURAS   DE   VENTA"
        strPathCfd = strPathCfdVta
        Cargar_ListBox()
        Carga_Cdx()
        Cargar_vista()
        ' Button 6 (move assigned XMLs) is off in the sales view and on in the other three views.
        ToolBar1.Buttons(6).Enabled = False
    End Sub

    Private Sub btnCom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCom.Click
        Exhibe_XmlCompras()
    End Sub

    Private Sub Exhibe_XmlCompras()
        ListBox1.Items.Clear()
        intSta = 1
        grdCdx.CaptionText = "FACTURAS   DE   COMPRA"
        strPathCfd = strPathCfdCom
        Cargar_ListBox()
        Carga_Cdx()
        Cargar_vista()
        ToolBar1.Buttons(6).Enabled = True
    End Sub

    Private Sub btnRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRep.Click
        Exhibe_XmlRecibos()
    End Sub

    Private Sub Exhibe_XmlRecibos()
        ListBox1.Items.Clear()
        intSta = 1
        grdCdx.CaptionText = "RECIBOS   ELECTRONICOS   DE   PAGO"
        strPathCfd = strPathCfdRep
        Cargar_ListBox()
        Carga_Cdx()
        Cargar_vista()
        ToolBar1.Buttons(6).Enabled = True
    End Sub

    Private Sub Exhibe_XmlNomina()
        ListBox1.Items.Clear()
        intSta = 1
        grdCdx.CaptionText = "CFDI   DE   NOMINA"
        strPathCfd = strPathCfdNom
        Cargar_ListBox()
        Carga_Cdx()
        Cargar_vista()
        ToolBar1.Buttons(6).Enabled = True
    End Sub

    Private Sub btnXml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXml.Click
        ' Only intSta is checked here, so from the receipts or payroll view (intSta 1) the dialog
        ' opens in the purchase folder.
        Select Case intSta
            Case 0 'venta
                strPathCfd = strPathCfdVta
            Case 1 'compra
                strPathCfd = strPathCfdCom
        End Select
        strTxt = ""
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPathCfd
        opfExplorador.Filter = "key files (*.*)|*.*"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = DialogResult.OK Then
            ' The stream is opened only to confirm the chosen file can be read and is closed at
            ' once; Asignar_campos later loads the file again by its path.
            stmRuta = opfExplorador.OpenFile()
            If Not (stmRuta Is Nothing) Then
                strTxt = opfExplorador.FileName.Trim()
                strLinea = My.Computer.FileSystem.GetName(strTxt)
                stmRuta.Close()
            End If
        End If
        ' Cancelling the dialog leaves strTxt empty, so nothing is parsed and
        ' Verificar_BotonValidar disables the validate button.
        If strTxt <> "" Then
            strArc = strLinea
            Asignar_campos()
            Exhibe_campos()
        End If
        Verificar_BotonValidar()
    End Sub

    Private Sub Cargar_ListBox()
        Cursor.Current = Cursors.WaitCursor
        intKont = 0
        ' Lists only top-level files that match *.XML. Cargar_vista enumerates the same folder
        ' again, so intKont equals the progress-bar maximum only if the folder is unchanged
        ' between the two passes.
        For Each strArchivo As String In My.Computer.FileSystem.GetFiles(strPathCfd, FileIO.SearchOption.SearchTopLevelOnly, "*.XML")
            strNom = My.Computer.FileSystem.GetName(strArchivo)
            ListBox1.Items.Add(strNom)
            intKont = intKont + 1
        Next strArchivo
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Asigna_campos()
        Try
            ' Each value is copied in its own Try, so a failure resets only that value and the
            ' others are still passed on.
            mUuid = lblUuid.Text.Trim
        Catch ex As Exception
            mUuid = ""
        End Try
        Try
            mRfc = lblRfc.Text.Trim
        Catch ex As Exception
            mRfc = ""
        End Try
        Try
            mFol = lblFolio.Text.Trim
        Catch ex As Exception
            mFol = ""
        End Try
        Try
            ' The label text, such as 1,234.56 as formatted by Asignar_campos, is converted
            ' implicitly to Decimal. An empty label fails the conversion and gives 0.
            mdecTot = lblTotal.Text
        Catch ex As Exception
            mdecTot = 0
        End Try
        Try
            mFile = lblXml.Text.Trim
        Catch ex As Exception
            mFile = ""
        End Try
    End Sub

    Private Sub Asignar_campos()
        Dim Doc As New XmlDocument
        Try
            ' A file that cannot be loaded leaves Doc empty. The version lookups below then fail
            ' on the missing element, bolVer stays False and the sub exits.
            Doc.Load(strTxt)
        Catch ex As Exception
        End Try
        'verifica version del xml
        bolVer = False
        ' strUuid is cleared before parsing so that Registrar_EnGrid can tell a parsed document
        ' from one that failed.
        strUuid = ""
        Try
            ' Version 3.2 spells the attribute in lower case as version; 3.3 and 4.0 use Version,
            ' which is tried next.
            strVersion = Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("version").Value
            bolVer = True
        Catch ex As Exception
            bolVer = False
        End Try
        If bolVer = False Then
            Try
                strVersion = Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("Version").Value
                bolVer = True
            Catch ex As Exception
                bolVer = False
            End Try
        End If
        ' A file that failed to load, or any version other than these, keeps strUuid cleared, so
        ' Registrar_EnGrid logs it. Every other str field keeps the previous values.
        If bolVer = False Then Exit Sub
        Select Case strVersion
            Case "3.2"
                Try
                    ' In 3.2 every attribute read here is lower case (serie, folio, fecha, rfc,
                    ' nombre, subTotal, total). A missing attribute becomes an empty string or
                    ' 0.00 and the parse continues.
                    strSer = Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("serie").Value
                Catch ex As Exception
                    strSer = ""
                End Try
                Try
                    strFol = Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("folio").Value
                Catch ex As Exception
                    strFol = ""
                End Try
                Try
                    ' CDate parses the stamp and Format renders it as day/month/year with
                    ' two-digit day and month. A value that cannot be parsed leaves the date
                    ' empty.
                    strFec = Format(CDate(Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("fecha").Value), "dd/MM/yyyy")
                Catch ex As Exception
                    strFec = ""
                End Try
                ' Sales show the customer from cfdi:Receptor, and the other views show the issuer
                ' from cfdi:Emisor. Any other intSta value leaves strRfc and strNom from the
                ' previous file.
                Select Case intSta
                    Case 0
                        Try
                            strRfc = Doc.GetElementsByTagName("cfdi:Receptor")(0).Attributes.GetNamedItem("rfc").Value
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        Try
                            strNom = Doc.GetElementsByTagName("cfdi:Receptor")(0).Attributes.GetNamedItem("nombre").Value
                        Catch ex As Exception
                            strNom = ""
                        End Try
                    Case 1
                        Try
                            strRfc = Doc.GetElementsByTagName("cfdi:Emisor")(0).Attributes.GetNamedItem("rfc").Value
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        Try
                            strNom = Doc.GetElementsByTagName("cfdi:Emisor")(0).Attributes.GetNamedItem("nombre").Value
                        Catch ex As Exception
                            strNom = ""
                        End Try
                End Select
                Try
                    ' The UUID is on the tfd:TimbreFiscalDigital element. Without it strUuid stays
                    ' empty, and Registrar_EnGrid logs the file instead of listing it.
                    strUuid = Doc.GetElementsByTagName("tfd:TimbreFiscalDigital")(0).Attributes.GetNamedItem("UUID").Value
                Catch ex As Exception
                    strUuid = ""
                End Try
                Try
                    strSub = Format(CDec(Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("subTotal").Value), "#,##0.00")
                Catch ex As Exception
                    strSub = "0.00"
                End Try
                Try
                    ' In 3.2 the first cfdi:Traslado in document order is taken as the IVA,
                    ' whatever its tax and whether it sits under a concept line.
                    strIva = Format(CDec(Doc.GetElementsByTagName("cfdi:Traslado")(0).Attributes.GetNamedItem("importe").Value), "#,##0.00")
                Catch ex As Exception
                    strIva = "0.00"
                End Try
                Try
                    strTot = Format(CDec(Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("total").Value), "#,##0.00")
                Catch ex As Exception
                    strTot = "0.00"
                End Try
                Try
                    strNomImp = Doc.GetElementsByTagName("cfdi:Retencion")(0).Attributes.GetNamedItem("impuesto").Value
                Catch ex As Exception
                    strNomImp = ""
                End Try
                ' 3.2 names the retained tax in text. When the first Retencion is IVA, the second
                ' is read as ISR; otherwise the order is reversed. A missing second Retencion
                ' gives 0.00.
                If strNomImp = "IVA" Then
                    Try
                        strIvaRet = Format(CDec(Doc.GetElementsByTagName("cfdi:Retencion")(0).Attributes.GetNamedItem("importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                    Try
                        strIsrRet = Format(CDec(Doc.GetElementsByTagName("cfdi:Retencion")(1).Attributes.GetNamedItem("importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                Else
                    Try
                        strIsrRet = Format(CDec(Doc.GetElementsByTagName("cfdi:Retencion")(0).Attributes.GetNamedItem("importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                    Try
                        strIvaRet = Format(CDec(Doc.GetElementsByTagName("cfdi:Retencion")(1).Attributes.GetNamedItem("importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                End If
            ' 3.3 and 4.0 share the capitalized attribute names and differ only in the namespace
            ' URI used for the XPath queries below.
            Case "3.3", "4.0"
                Try
                    strSer = Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("Serie").Value
                Catch ex As Exception
                    strSer = ""
                End Try
                Try
                    strFol = Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("Folio").Value
                Catch ex As Exception
                    strFol = ""
                End Try
                Try
                    strFec = Format(CDate(Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("Fecha").Value), "dd/MM/yyyy")
                Catch ex As Exception
                    strFec = ""
                End Try
                Select Case intSta
                    Case 0
                        Try
                            strRfc = Doc.GetElementsByTagName("cfdi:Receptor")(0).Attributes.GetNamedItem("Rfc").Value
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        Try
                            strNom = Doc.GetElementsByTagName("cfdi:Receptor")(0).Attributes.GetNamedItem("Nombre").Value
                        Catch ex As Exception
                            strNom = ""
                        End Try
                    Case 1
                        Try
                            strRfc = Doc.GetElementsByTagName("cfdi:Emisor")(0).Attributes.GetNamedItem("Rfc").Value
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        Try
                            strNom = Doc.GetElementsByTagName("cfdi:Emisor")(0).Attributes.GetNamedItem("Nombre").Value
                        Catch ex As Exception
                            strNom = ""
                        End Try
                End Select
                Try
                    strUuid = Doc.GetElementsByTagName("tfd:TimbreFiscalDigital")(0).Attributes.GetNamedItem("UUID").Value
                Catch ex As Exception
                    strUuid = ""
                End Try
                Try
                    strSub = Format(CDec(Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("SubTotal").Value), "#,##0.00")
                Catch ex As Exception
                    strSub = "0.00"
                End Try
                ' The cfdi prefix is mapped to the namespace URI of the document's version, so the
                ' XPath matches only elements of that version. With no match, the IVA sum stays 0
                ' and shows as 0.00.
                Dim Mgr As New XmlNamespaceManager(Doc.NameTable)
                Dim Nds As XmlNodeList
                Dim NdT As XmlNode
                Dim decImp As Decimal
                If strVersion = "4.0" Then
                    Mgr.AddNamespace("cfdi", "http://www.sat.gob.mx/cfd/4")
                Else
                    Mgr.AddNamespace("cfdi", "http://www.sat.gob.mx/cfd/3")
                End If
                ' The absolute path reaches only the Impuestos element directly under Comprobante,
                ' so the Traslados inside concept lines are not added to the sum.
                Nds = Doc.SelectNodes("/cfdi:Comprobante/cfdi:Impuestos/cfdi:Traslados/cfdi:Traslado", Mgr)
                For Each NdT In Nds
                    ' Transfers with Impuesto "002" are added up. For example, two of 160.00 and
                    ' 80.00 give decImp 240 and strIva "240.00". An exempt one without Importe is
                    ' skipped. A Traslado without Impuesto throws out of this sub, since this loop has no Try.
                    If NdT.Attributes.GetNamedItem("Impuesto").Value = "002" AndAlso NdT.Attributes.GetNamedItem("Importe") IsNot Nothing Then
                        decImp += CDec(NdT.Attributes.GetNamedItem("Importe").Value)
                    End If
                Next NdT
                Try
                    strIva = Format(decImp, "#,##0.00")
                Catch ex As Exception
                    strIva = "0.00"
                End Try
                Try
                    strTot = Format(CDec(Doc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("Total").Value), "#,##0.00")
                Catch ex As Exception
                    strTot = "0.00"
                End Try
                Try
                    ' With no Retenciones, Nds(0) raises and strNomImp becomes empty. The Else
                    ' branch then sets both retentions to 0.00.
                    Nds = Doc.SelectNodes("/cfdi:Comprobante/cfdi:Impuestos/cfdi:Retenciones/cfdi:Retencion", Mgr)
                    strNomImp = Nds(0).Attributes.GetNamedItem("Impuesto").Value
                Catch ex As Exception
                    strNomImp = ""
                End Try
                ' Only the document-level Retenciones are read. When the first one's Impuesto is
                ' not "002" (IVA), it is read as ISR and the second one as IVA.
                If strNomImp = "002" Then
                    Try
                        strIvaRet = Format(CDec(Nds(0).Attributes.GetNamedItem("Importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                    Try
                        strIsrRet = Format(CDec(Nds(1).Attributes.GetNamedItem("Importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                Else
                    Try
                        strIsrRet = Format(CDec(Nds(0).Attributes.GetNamedItem("Importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                    Try
                        strIvaRet = Format(CDec(Nds(1).Attributes.GetNamedItem("Importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                End If
        End Select
    End Sub

    Private Sub Exhibe_campos()
        lblSerie.Text = strSer
        lblFolio.Text = strFol
        lblFecha.Text = strFec
        lblUuid.Text = strUuid
        lblRfc.Text = strRfc
        lblNombre.Text = strNom
        lblSubTotal.Text = strSub
        lblIva.Text = strIva
        lblIvaRet.Text = strIvaRet
        lblIsrRet.Text = strIsrRet
        lblTotal.Text = strTot
        ' Only the file name is shown, and Asigna_campos later passes this name on as mFile.
        lblXml.Text = My.Computer.FileSystem.GetName(strTxt)
    End Sub

    Private Sub Verificar_CarpetaFE()
        ' Each folder is created only if it is missing. CreateDirectory also creates any missing
        ' parent folders, so the order of the checks does not matter.
        Select Case modCnx
            Case 0, 2 'Kasa
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\Cfd\" & modAno
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Compras\"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Compras\Cfd\"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Compras\Cfd\" & modAno
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                ' The Xml subfolder under the purchase year is where Mover_ArchivosXML copies
                ' assigned files, so it must exist before any move.
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Compras\Cfd\" & modAno & "\Xml"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Compras\CfdRe\" & modAno
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Ventas\"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Ventas\Cfd\"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Ventas\Cfd\" & modAno
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Ventas\Cfd\" & modAno
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
            Case 1 'Servidor Windows
                ' On the server path the same tree is built under the c share of modNomSvrSql.
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Nomina\Cfd\" & modAno
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\FE\"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Compras\"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Compras\Cfd\"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Compras\Cfd\" & modAno
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Compras\Cfd\" & modAno & "\Xml"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Compras\CfdRe\" & modAno
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Ventas\"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Ventas\Cfd\"
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Ventas\Cfd\" & modAno
                If Not (System.IO.Directory.Exists(strDir)) Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
        End Select
    End Sub

    Private Sub Inicializar_Campos()
        ' Blanks every detail label; Button1_Click uses this when the folio search finds no match.
        lblSerie.Text = ""
        lblFolio.Text = ""
        lblFecha.Text = ""
        lblRfc.Text = ""
        lblNombre.Text = ""
        lblUuid.Text = ""
        lblSubTotal.Text = ""
        lblIva.Text = ""
        lblIsrRet.Text = ""
        lblIvaRet.Text = ""
        lblTotal.Text = ""
        lblXml.Text = ""
    End Sub

    Private Sub Cargar_vista()
        Cursor.Current = Cursors.WaitCursor
        intErr = 0
        ' The error log is rewritten on each load: the old file is deleted, a missing one is
        ' ignored, and file number 1 is opened for output. Registrar_EnGrid writes to file number
        ' 1, so it can run only between this FileOpen and the FileClose below.
        strArchErr = strPathDocs & "\CfdErr.txt"
        Try
            Kill(strArchErr)
        Catch ex As Exception
        End Try
        FileOpen(1, strArchErr, OpenMode.Output)
        strLinea = "DOCUMENTO SIN FOLIO FISCAL UUID_CFDI O QUE NO SE PUDO LEER"
        Try
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        PrintLine(1)
        strLinea = ""
        Try
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        PrintLine(1)
        ' intMax comes from the count that Cargar_ListBox made, so Cargar_ListBox must run first;
        ' each file then advances the bar by one step.
        intMax = intKont
        Parametros_ProgressBar()
        For Each strArchivo As String In My.Computer.FileSystem.GetFiles(strPathCfd, FileIO.SearchOption.SearchTopLevelOnly, "*.XML")
            PBar1.PerformStep()
            ' Any exception while parsing or adding a file, such as a Traslado without Impuesto,
            ' skips that file without logging it.
            Try
                strNom = My.Computer.FileSystem.GetName(strArchivo)
                ' strTxt is rebuilt as folder plus name, so aArc stores the full path. After the
                ' loop it names the last file of the folder.
                strTxt = strPathCfd & "\" & strNom
                strLinea = strNom
                Asignar_campos()
                Registrar_EnGrid()
            Catch ex As Exception
            End Try
        Next strArchivo
        FileClose(1)
        PBar1.Visible = False
        Cursor.Current = Cursors.Default
        grdCdx.DataSource = davCdx
        ' The first row is the '-' placeholder from the query in Carga_Cdx, and deleting it leaves
        ' only parsed files. If no file was added, the placeholder is the only row and the grid
        ' ends empty.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
            davCdx.Delete(grdCdx.CurrentRowIndex)
        End If
        grdCdx.DataSource = davCdx
        lblReg.Text = davCdx.Count.ToString
        ' Shows how many files were logged and opens the log in the editor; the form waits until
        ' the editor is closed.
        If intErr > 0 Then
            Beep()
            MessageBox.Show("Se detectaron " & intErr.ToString & " documentos XML " & _
                            "sin Folio fiscal UUID_CFDI, " & Chr(13) & "o que no se pudieron leer", _
                            "Documentos ilegibles...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exhibe_ArchivoTxt()
        End If
    End Sub

    Private Sub Registrar_EnGrid()
        ' A row is added only for a document with a UUID. Its fields are filled between BeginEdit
        ' and EndEdit, and on an error the message is shown and the file is not listed.
        If strUuid <> "" Then
            Try
                With davCdx.AddNew
                    .BeginEdit()
                    .Item("aSer") = strSer
                    .Item("aFol") = strFol
                    .Item("aFec") = strFec
                    .Item("aUuid") = strUuid
                    .Item("aRfc") = strRfc
                    .Item("aNom") = strNom
                    .Item("aSub") = strSub
                    .Item("aIva") = strIva
                    .Item("aTot") = strTot
                    .Item("aArc") = strTxt
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            ' Files without a UUID, including unreadable ones, are counted in intErr and their
            ' names are written to the log that Cargar_vista opened.
            intErr = intErr + 1
            strLinea = My.Computer.FileSystem.GetName(strTxt)
            Try
                Print(1, strLinea)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            PrintLine(1)
        End If
    End Sub

    Private Sub Carga_Cdx()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' The query reads no table. It returns one row of '-' values whose ten columns carry
            ' the names that Registrar_EnGrid and the filters use, which gives the grid its
            ' schema.
            strCdx = "SELECT '-' AS aSer, '-' AS aFol, '-' AS aFec, '-' AS aUuid, '-' AS aRfc, '-' AS aNom, '-' AS aSub, '-' AS aIva, '-' AS aTot, '-' AS aArc"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCnt)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            ' davCdx becomes this table's DefaultView, so later row additions and filters act on
            ' the new table and the earlier view is dropped.
            datCdx = dasCdx.Tables("tabCdx")
            If dasCdx IsNot Nothing Then
                davCdx = New DataView()
                'cargando todos los registros
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            ' On an error davCdx keeps the previous table, and Cargar_vista adds the new rows to
            ' it.
            MessageBox.Show("Error al exhibir grid: " & _
                            Err.Number & " " & Err.Description, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        ' After the filter the grid is rebound and moved to the first row, so the current row lies
        ' inside the filtered set; lblReg shows the filtered count.
        grdCdx.DataSource = davCdx
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
        End If
        lblReg.Text = CStr(davCdx.Count)
    End Sub

    Private Sub Ejecuta_Proceso()
        Dim bolUuid As Boolean = True
        ' Each filter is a prefix match: the typed text is escaped and a trailing * is added, so
        ' PreparaStr never receives a blank string from here.
        strFilSer = "(aSer LIKE " & PreparaStr(EscapaLike(txtSer.Text) & "*") & ")"
        ' bolUuid is True, so Case bolUuid = False tests for False and Case bolUuid = True tests
        ' for True. An unchecked chkUuid matches txtFol against the folio column, and a checked
        ' one matches it against the UUID column.
        Select Case chkUuid.Checked
            Case bolUuid = False
                strFilFol = "(aFol LIKE " & PreparaStr(EscapaLike(txtFol.Text) & "*") & ")"
            Case bolUuid = True
                strFilFol = "(aUuid LIKE " & PreparaStr(EscapaLike(txtFol.Text) & "*") & ")"
        End Select
        strFilRfc = "(aRfc LIKE " & PreparaStr(EscapaLike(txtRfc.Text) & "*") & ")"
        strFilNom = "(aNom LIKE " & PreparaStr(EscapaLike(txtNom.Text) & "*") & ")"
        strFiltro = ""
        ' Only nonempty boxes add a condition, joined with AND. For example, txtSer A and txtRfc
        ' ABC give (aSer LIKE 'A*') AND (aRfc LIKE 'ABC*'). With every box empty the RowFilter is
        ' empty and every row shows.
        If txtSer.Text <> "" Then strFiltro = strFilSer
        If txtFol.Text <> "" Then If strFiltro <> "" Then strFiltro = strFiltro & " AND " & strFilFol Else strFiltro = strFilFol
        If txtRfc.Text <> "" Then If strFiltro <> "" Then strFiltro = strFiltro & " AND " & strFilRfc Else strFiltro = strFilRfc
        If txtNom.Text <> "" Then If strFiltro <> "" Then strFiltro = strFiltro & " AND " & strFilNom Else strFiltro = strFilNom
        davCdx.RowFilter = strFiltro
    End Sub

    Private Sub Exhibe_ArchivoTxt()
        ChDir(strPathDocs)
        Try
            proProc = New Process
            proProc.StartInfo.FileName = strPF & strDirUti & "\notepad.exe"
            proProc.StartInfo.Arguments = strArchErr
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.WaitForExit()
            proProc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub Iniciar_Forma()
        If mTip = "PN" Then
            Exhibe_XmlNomina()
        Else
            If Mid(modVecCnt, 22, 1) = "1" Then
                Exhibe_XmlCompras()
            Else
                Exhibe_XmlVentas()
            End If
        End If
    End Sub

    Private Sub Inicializa_Filtros()
        txtSer.Text = ""
        txtFol.Text = ""
        txtRfc.Text = ""
        txtNom.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input becomes the literal NULL. Otherwise single quotes are doubled and the
        ' trimmed value is quoted, so a'b becomes 'a''b'.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' For example, A*B becomes A[*]B and x[1] becomes x[[]1[]], while a leading or trailing *
    ''' stays a wildcard.
    ''' </summary>
    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function

    Private Sub Parametros_ProgressBar()
        ' Maximum is the file count and Step is 1, so the bar is full when Cargar_vista reaches
        ' the last file.
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            strFolX = txtFol.Text.Trim
        Catch ex As Exception
            strFolX = ""
        End Try
        Cursor.Current = Cursors.WaitCursor
        ' Parses each listed file in turn until one's Folio equals the trimmed txtFol exactly. The
        ' first match is shown and the search stops; with no match the labels are cleared and a
        ' message names the folio. strTxt is left on the last file tried.
        For Each strLinea In ListBox1.Items
            Try
                strTxt = strPathCfd & "\" & strLinea
                strArc = strLinea
                Asignar_campos()
                Try
                    If strFol = txtFol.Text.Trim Then
                        Exhibe_campos()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        Next
        Cursor.Current = Cursors.Default
        Inicializar_Campos()
        Beep()
        MessageBox.Show("No localizó el folio " & strFolX, _
                        "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub Validar_Xml()
        ' strTxt is the full path of the file that was clicked, picked, found by folio or loaded
        ' last.
        RevisarCFDI(strTxt)
    End Sub

    Public Sub RevisarCFDI(ByVal xmlFileName As String)
        Dim domDoc As New XmlDocument
        ' This strUuid is local and hides the form field, so a validation does not change the
        ' parsed values or the labels.
        Dim strUuid, strRfcEmi, strRfcRec, strTotal, strUrl As String
        Dim acuseCancelacion As TeldeLio.ValidarXml.Acuse
        Dim cliente As TeldeLio.ValidarXml.ConsultaCFDIServiceClient = Nothing
        Try
            cliente = New TeldeLio.ValidarXml.ConsultaCFDIServiceClient
            acuseCancelacion = New TeldeLio.ValidarXml.Acuse
            domDoc.Load(xmlFileName)
            ' Reads "rfc" and "total", or the capitalized "Rfc" and "Total" of 3.3/4.0. A document
            ' without them raises here, and the exception text is shown instead of a status.
            strRfcEmi = If(domDoc.GetElementsByTagName("cfdi:Emisor")(0).Attributes.GetNamedItem("rfc"), domDoc.GetElementsByTagName("cfdi:Emisor")(0).Attributes.GetNamedItem("Rfc")).Value
            strRfcRec = If(domDoc.GetElementsByTagName("cfdi:Receptor")(0).Attributes.GetNamedItem("rfc"), domDoc.GetElementsByTagName("cfdi:Receptor")(0).Attributes.GetNamedItem("Rfc")).Value
            strUuid = domDoc.GetElementsByTagName("tfd:TimbreFiscalDigital")(0).Attributes.GetNamedItem("UUID").Value
            strTotal = If(domDoc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("total"), domDoc.GetElementsByTagName("cfdi:Comprobante")(0).Attributes.GetNamedItem("Total")).Value
            ' The query carries re, rr, tt and id: issuer RFC, receiver RFC, total as written in
            ' the XML, and UUID. The values are inserted as they appear, with nothing encoded.
            strUrl = "?re=" & strRfcEmi & "&rr=" & strRfcRec & "&tt=" & strTotal & "&id=" & strUuid
            acuseCancelacion = cliente.Consulta(strUrl)
            strMensaje = "Status :   " & acuseCancelacion.CodigoEstatus & Chr(13) & "Estado:   " & acuseCancelacion.Estado
            Beep()
            Try
                ' A status code that starts with S gets the information icon and any other gets
                ' the error icon. If testing the code raises, the message still shows with the
                ' error icon.
                If Mid(acuseCancelacion.CodigoEstatus, 1, 1) = "S" Then
                    MessageBox.Show(strMensaje, "Resultado de Validación...", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    MessageBox.Show(strMensaje, "Resultado de Validación...", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If
            Catch ex As Exception
                MessageBox.Show(strMensaje, "Resultado de Validación...", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        Catch ex As Exception
            strMensaje = ex.Message
            Beep()
            MessageBox.Show(strMensaje, "Resultado de Validación...", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' Close is tried first, and if it raises, for example on a faulted channel, Abort
            ' releases the client instead.
            If cliente IsNot Nothing Then
                Try
                    cliente.Close()
                Catch ex As Exception
                    cliente.Abort()
                End Try
            End If
        End Try
    End Sub

    Private Sub Verificar_BotonValidar()
        ' Button 8 validates strTxt, so it is enabled only while a path is set.
        If Len(strTxt) > 0 Then
            ToolBar1.Buttons(8).Enabled = True
        Else
            ToolBar1.Buttons(8).Enabled = False
        End If
    End Sub

End Class
End Namespace
