' Lists the electronic invoice XML files (CFDI) found in the sales, purchases or payroll folder
' under the modAno subfolder. It reads each file's header, counterpart, tax and stamp values into
' an in-memory grid that can be filtered by series, folio, RFC and name. Each mode switch runs
' Cargar_ListBox, Carga_Cdx and Cargar_vista in that order, and they share intKont, strPathCfd and
' davCdx. Asignar_campos fills class fields that Exhibe_campos, Registrar_EnGrid and Button1_Click
' read right after it, so every parse must be used before the next one. Accepting copies the
' displayed values into the shared mUuid, mRfc, mFol, mdecTot and mFile fields. Purchase files
' whose UUID is already in CntCdx can be moved to an Xml subfolder, and the selected file can be
' checked with the tax authority's query service.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml 'para leer los archivos XML

Namespace TeldeLio
Public Class frmCnt_ConsultarFolFisNom
    ''' <summary>
    ''' Used only by Carga_Cdx, which opens and closes it on each load; cnnBDCnt2 is kept open for
    ''' the whole loop in Mover_ArchivosXML so that Leer_Asignacion can query once per row.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim dapCardex As New SqlDataAdapter
    Dim strCardex As String

    Dim dapCdx As New SqlDataAdapter
    ''' <summary>
    ''' View bound to grdCdx. Carga_Cdx replaces it on every mode switch, Ejecuta_Proceso sets its
    ''' RowFilter, and Mover_ArchivosXML walks its rows by index.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim dapCdx2 As New SqlDataAdapter
    Dim davCdx2 As New DataView
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim strCdx2 As String
    Dim opfExplorador As New OpenFileDialog
    ''' <summary>
    ''' Folder of each mode, set once in Load; strPathCfd is the one in use and is copied from these
    ''' by the Exhibe_Xml methods and btnXml_Click.
    ''' </summary>
    Dim strPathCfdCom, strPathCfdVta, strPathCfd, strPathCfdNom As String
    ''' <summary>
    ''' strTxt holds the full path of the file being parsed or selected; it also decides whether the
    ''' validate button is enabled.
    ''' </summary>
    Dim strPF, strDir, strTxt, strLinea, strArch, strFolX, strArchX As String
    ''' <summary>
    ''' intSta is the mode (0 sales, 1 purchases, 2 payroll), as set by the Exhibe_Xml methods.
    ''' intKont is reused as both the file count and the moved-file count; intErr counts files with
    ''' no UUID.
    ''' </summary>
    Dim intSta, intErr, intKont, intMax, intI As Integer
    Dim stmRuta As System.IO.Stream
    Dim strSer, strArc, strFol, strFec, strRfc, strNom, strUuid, strSub, strIva, strTot, strArchErr, strFue, strDes As String
    Dim decSub, secIva, decTot As Decimal
    Dim strFilSer, strFilFol, strFilRfc, strFilNom, strFiltro As String
    Dim strIvaRet, strIsrRet, strNomImp As String
    Dim strXml, strFile As String
    ''' <summary>
    ''' True until Load finishes, so the TextChanged handlers skip filtering while
    ''' Inicializa_Filtros clears the boxes during start-up.
    ''' </summary>
    Dim bload As Boolean = True
    Dim strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    ''' <summary>
    ''' Drive of the current directory plus the documents folder; for a current directory of
    ''' D:\Apps, Mid(...,1,2) gives "D:". Holds the CfdErr.txt error list.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) + "\SierraDocs"
    Dim proProc As New Process
    Dim Respuesta
    Dim dr1, dr2 As DataRow
    Dim bolAsig, bolTipDoc As Boolean
    Dim strMensaje As String
    Dim bolVer As Boolean
    Dim strVersion As String

    Private Sub frmCnt_ConsultarFolFisNom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On a 64-bit process architecture the 32-bit Program Files folder is used;
        ' Exhibe_ArchivoTxt builds the editor path from strPF.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' modCnx 0 or 2 roots the folders on the drive of the current directory; 1 uses the c
        ' share of the server named in modNomSvrSql, e.g. \\SRV\c\...\Compras\Cfd\ followed by
        ' modAno.
        Select Case Module1.modCnx
            Case 0, 2
                strPathCfdCom = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Compras\Cfd\" + modAno
                strPathCfdVta = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Ventas\Cfd\" + modAno
                strPathCfdNom = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Nomina\Cfd\" + modAno
            Case 1
                strPathCfdCom = "\\" + modNomSvrSql + "\c\" + "\SierraDocs\FE\Compras\Cfd\" + modAno
                strPathCfdVta = "\\" + modNomSvrSql + "\c\" + "\SierraDocs\FE\Ventas\Cfd\" + modAno
                strPathCfdNom = "\\" + modNomSvrSql + "\c\" + "\SierraDocs\FE\Nomina\Cfd\" + modAno
        End Select

        ' Folders must exist before Iniciar_Forma scans one of them, and the purchase Xml
        ' subfolder must exist before Mover_ArchivosXML copies into it.
        Verificar_CarpetaFE()
        Iniciar_Forma()
        Inicializa_Filtros()
        mUuid = ""
        mdecTot = 0

        ' The move needs davCdx to be filled, which is why it runs only after Iniciar_Forma has
        ' loaded a mode.
        If Mid(modVecCnt, 23, 1) = "1" Then
            Mover_ArchivosXML()
        End If
        bload = False
        ' Cargar_vista leaves strTxt pointing at the last scanned file, so it is cleared and the
        ' validate button (index 8) disabled until the user picks a file.
        strTxt = ""
        ToolBar1.Buttons(8).Enabled = False
        txtFol.Focus()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        ' Button indexes: 2 clears filters and reloads the mode, 4 accepts and closes, 6 moves
        ' assigned purchase XMLs, 8 validates the current file with the query service.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Iniciar_Forma()
                Inicializa_Filtros()
                strTxt = ""
                ToolBar1.Buttons(8).Enabled = False
                Cursor.Current = Cursors.Default
            Case 4
                Try
                    ' Values are taken from the labels, not the parse fields, so what is handed
                    ' back is exactly what is on screen.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6
                ' Default button is No, so pressing Enter cancels the move.
                Respuesta = MessageBox.Show("Este proceso mueve todos los documentos XML asignados" + Chr(13) + _
                "a una póliza contable de compras, " + _
                "a la carpeta \Xml." + Chr(13) + _
                "Confirmar...", _
                "Verificar XMLs...", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If Respuesta = vbYes Then
                    Mover_ArchivosXML()
                    Beep()
                    ' intKont here is the moved-file count that Mover_ArchivosXML restores after
                    ' its own reload resets the counter.
                    If intKont > 0 Then
                        MessageBox.Show("Fueron respaldados " + intKont.ToString() + " documentos XML ya asignados.", "Fin de proceso...", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Inicia_Proceso()
                        mUuid = ""
                        mdecTot = 0
                        bload = False
                        txtFol.Focus()
                    Else
                        MessageBox.Show("No se localizó ningún documento XML asignado.", "Fin de proceso...", _
                                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            Case 8
                Cursor.Current = Cursors.WaitCursor
                Validar_Xml()
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub Mover_ArchivosXML()
        ' One connection serves every Leer_Asignacion call in the loop and is closed and disposed
        ' after it.
        cnnBDCnt2.ConnectionString = modstrcnnBDCnt

        cnnBDCnt2.Open()
        intKont = 0
        ' Each row's UUID and file name come from the view; only the file name is kept, and it is
        ' rebuilt under the purchases folder whatever mode is shown.
        For intI = 0 To davCdx.Count - 1
            grdCdx.CurrentRowIndex = intI
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)

            Try
                ' An empty or unreadable cell throws on the late-bound Trim, which turns into a
                ' blank UUID and so into no match in CntCdx.
                strUuid = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUuid").Trim
            Catch ex As Exception
                strUuid = ""
            End Try

            Try
                strXml = davCdx.Item(grdCdx.CurrentRowIndex).Item("aArc").Trim
                strFile = My.Computer.FileSystem.GetName(strXml)
            Catch ex As Exception
                strXml = ""
            End Try

            ' Sets bolAsig when CntCdx already has a row with this UUID; only those files are
            ' moved.
            Leer_Asignacion()
            If bolAsig Then
                Try
                    ' For file A1.xml the source is <purchases>\A1.xml and the destination is
                    ' <purchases>\Xml\A1.xml.
                    strFue = strPathCfdCom + "\" + strFile
                    strDes = strPathCfdCom + "\Xml" + "\" + strFile
                    strArchX = strPathCfdCom + "\" + strFile
                    ' Copy first, then delete the original; the counter rises only when both
                    ' succeed, and any failure leaves the file out of the count.
                    FileCopy(strFue, strDes)
                    Kill(strArchX)
                    intKont = intKont + 1
                Catch ex As Exception
                End Try
            End If
        Next
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
        cnnBDCnt2.Close()
        cnnBDCnt2.Dispose()
        ' Iniciar_Forma rescans the folder through Cargar_ListBox, which overwrites intKont with
        ' the file count, so the moved count is saved and put back afterwards.
        Dim intMov As Integer = intKont
        Iniciar_Forma()

        Inicializa_Filtros()
        intKont = intMov
    End Sub

    ''' <summary>
    ''' Full rebuild after a move: the grid then shows only the files still left in the mode's
    ''' folder.
    ''' </summary>
    Private Sub Inicia_Proceso()
        Iniciar_Forma()
        Inicializa_Filtros()
        ListBox1.Items.Clear()
        Cargar_ListBox()
        Carga_Cdx()
        Cargar_vista()
    End Sub

    ''' <summary>
    ''' Needs cnnBDCnt2 to be open already, so it is only called from inside Mover_ArchivosXML's
    ''' loop.
    ''' </summary>
    Private Sub Leer_Asignacion()
        Try
            bolAsig = False
            strCdx2 = "SELECT * FROM CntCdx WHERE CntCdx_Uuid = @Uuid"
            cmdCdx2 = New SqlCommand(strCdx2, cnnBDCnt2)
            ' A blank UUID is sent as DBNull; an equality test against NULL matches no row, so
            ' bolAsig stays False.
            If strUuid.Trim = "" Then
                cmdCdx2.Parameters.AddWithValue("@Uuid", DBNull.Value)
            Else
                cmdCdx2.Parameters.AddWithValue("@Uuid", strUuid.Trim)
            End If
            dapCdx2.SelectCommand = New _
            SqlCommand(strCdx2, cnnBDCnt2)
            darCdx2 = cmdCdx2.ExecuteReader()
            If darCdx2.HasRows = True Then
                If darCdx2.Read Then
                    bolAsig = True
                End If
            End If
            ' Exit Sub still runs Finally, which closes the reader; the shared connection must be
            ' free of open readers before the next row's query.
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCdx2.Dispose()
            dapCdx2.Dispose()
            If darCdx2 IsNot Nothing Then darCdx2.Close()
        End Try
    End Sub

    Private Sub txtSer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSer.TextChanged
        ' Each filter box re-applies all four filters on every keystroke once loading has
        ' finished.
        If bload Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub txtFol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFol.TextChanged
        If bload Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub txtRfc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRfc.TextChanged
        If bload Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub txtNom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNom.TextChanged
        If bload Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.Click

        ' CurrentRowIndex is -1 when the grid is empty, so clicks on an empty grid do nothing.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
            Try
                ' aArc holds the full path written by Registrar_EnGrid, so the file is read again
                ' from disk rather than shown from the grid cells.
                strTxt = davCdx.Item(grdCdx.CurrentRowIndex).Item("aArc").ToString().Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            ' Enables validation for the clicked file, parses it into the class fields, then
            ' copies those fields to the labels.
            Verificar_BotonValidar()
            Asignar_campos()
            Exhibe_campos()
        End If
    End Sub

    Private Sub btnVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVta.Click
        Exhibe_XmlVentas()
    End Sub

    ''' <summary>
    ''' Sales mode: sets intSta and folder, then lists, resets and loads the grid in that required
    ''' order. The move button (index 6) is disabled because moves only act on purchases.
    ''' </summary>
    Private Sub Exhibe_XmlVentas()
        ListBox1.Items.Clear()
        intSta = 0
        grdCdx.CaptionText = "FACTURAS   DE   VENTA"
        strPathCfd = strPathCfdVta
        Cargar_ListBox()
        Carga_Cdx()
        Cargar_vista()
        ToolBar1.Buttons(6).Enabled = False
    End Sub

    Private Sub btnCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCom.Click
        Exhibe_XmlCompras()
    End Sub

    ''' <summary>
    ''' Purchases mode; intSta 1 makes Asignar_campos read the emitter instead of the receiver.
    ''' </summary>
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

    ''' <summary>
    ''' Payroll mode reads the receiver like sales but keeps the move button enabled.
    ''' </summary>
    Private Sub Exhibe_XmlNomina()
        ListBox1.Items.Clear()
        intSta = 2
        grdCdx.CaptionText = "CFDI   DE   NOMINA"
        strPathCfd = strPathCfdNom
        Cargar_ListBox()
        Carga_Cdx()
        Cargar_vista()
        ToolBar1.Buttons(6).Enabled = True
    End Sub


    Private Sub btnXml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXml.Click
        ' Re-derives strPathCfd from intSta so the dialog opens in the folder of the mode shown.
        Select Case intSta
            Case 0
                strPathCfd = strPathCfdVta
            Case 1
                strPathCfd = strPathCfdCom
            Case 2
                strPathCfd = strPathCfdNom
        End Select

        strTxt = ""
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPathCfd
        opfExplorador.Filter = "key files (*.*)|*.*"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        ' The file is opened only to make sure it can be read; the stream is closed at once and
        ' only the path and name are kept.
        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()

            If Not (stmRuta Is Nothing) Then

                strTxt = opfExplorador.FileName.Trim
                strLinea = My.Computer.FileSystem.GetName(strTxt)
                stmRuta.Close()
            End If
        End If

        ' A cancelled dialog leaves strTxt blank, so nothing is parsed and the previous labels
        ' stay.
        If strTxt <> "" Then
            strArc = strLinea
            Asignar_campos()
            Exhibe_campos()
        End If
        ' Runs even on cancel, which disables validation because strTxt was cleared.
        Verificar_BotonValidar()
    End Sub

    ''' <summary>
    ''' Lists the top-level XML file names of strPathCfd and counts them into intKont. Cargar_vista
    ''' uses that count as the progress bar maximum, so this must run first.
    ''' </summary>
    Private Sub Cargar_ListBox()
        Cursor.Current = Cursors.WaitCursor
        intKont = 0
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(strPathCfd, _
            FileIO.SearchOption.SearchTopLevelOnly, _
            "*.XML")
            strNom = My.Computer.FileSystem.GetName(foundFile)
            ListBox1.Items.Add(strNom)
            intKont = intKont + 1
        Next
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each value is copied from its label inside its own Try, so one bad value does not stop the
    ''' rest.
    ''' </summary>
    Private Sub Asigna_campos()
        Try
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
            ' Implicit conversion from the label text: "1,234.50" becomes 1234.50 under a culture
            ' with comma groups; a blank label throws and gives 0.
            mdecTot = lblTotal.Text
        Catch ex As Exception
            mdecTot = 0.0
        End Try
        Try
            mFile = lblXml.Text.Trim
        Catch ex As Exception
            mFile = ""
        End Try
    End Sub

    ''' <summary>
    ''' Reads strTxt into the str class fields. A file that fails to load is skipped silently,
    ''' leaves an empty document, and ends at the version check.
    ''' </summary>
    Private Sub Asignar_campos()
        Dim documentoXML As New XmlDocument
        documentoXML.XmlResolver = Nothing

        Try
            documentoXML.Load(strTxt)
        Catch ex As Exception
        End Try
        bolVer = False
        strUuid = ""
        Try
            ' The lowercase attribute is the 3.2 spelling; the capitalized one is tried next for
            ' 3.3 files.
            strVersion = documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("version").Value
            bolVer = True
        Catch ex As Exception
            bolVer = False
        End Try
        If Not bolVer Then
            Try
                strVersion = documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Version").Value
                bolVer = True
            Catch ex As Exception
                bolVer = False
            End Try
        End If
        ' Returning here leaves every other str field with the values of the previously read file;
        ' the blank UUID sends the file to the error list.
        If Not bolVer Then
            Exit Sub
        End If

        ' A version other than 3.2 or 3.3 falls through both cases: nothing is assigned and
        ' strUuid stays blank, so Registrar_EnGrid sends the file to the error list.
        Select Case strVersion
            Case Is = "3.2"
                Try
                    strSer = documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("serie").Value
                Catch ex As Exception
                    strSer = ""
                End Try
                Try
                    strFol = documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("folio").Value
                Catch ex As Exception
                    strFol = ""
                End Try
                Try
                    strFec = Format(CDate(documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("fecha").Value), "dd/MM/yyyy")
                Catch ex As Exception
                    strFec = ""
                End Try
                ' Sales and payroll show the receiver, purchases the emitter, so the grid always
                ' lists the other party of the document.
                Select Case intSta
                    Case 0, 2
                        Try
                            strRfc = documentoXML.GetElementsByTagName("cfdi:Receptor").Item(0).Attributes("rfc").Value
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        Try
                            strNom = documentoXML.GetElementsByTagName("cfdi:Receptor").Item(0).Attributes("nombre").Value
                        Catch ex As Exception
                            strNom = ""
                        End Try
                    Case 1
                        Try
                            strRfc = documentoXML.GetElementsByTagName("cfdi:Emisor").Item(0).Attributes("rfc").Value
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        Try
                            strNom = documentoXML.GetElementsByTagName("cfdi:Emisor").Item(0).Attributes("nombre").Value
                        Catch ex As Exception
                            strNom = ""
                        End Try
                End Select
                Try
                    ' The UUID comes from the stamp node; Registrar_EnGrid uses a blank value to
                    ' reject the file.
                    strUuid = documentoXML.GetElementsByTagName("tfd:TimbreFiscalDigital").Item(0).Attributes("UUID").Value
                Catch ex As Exception
                    strUuid = ""
                End Try
                Try
                    ' Amounts are stored as display text: a subTotal of 1234.5 becomes "1,234.50"
                    ' under a culture with comma groups and dot decimals; a missing or non-numeric
                    ' value gives "0.00".
                    strSub = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("subTotal").Value), "#,##0.00")
                Catch ex As Exception
                    strSub = "0.00"
                End Try
                Try
                    ' Only the first transferred-tax node is read, so a document with several of
                    ' these nodes shows just the first amount.
                    strIva = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Traslado").Item(0).Attributes("importe").Value), "#,##0.00")
                Catch ex As Exception
                    strIva = "0.00"
                End Try
                Try
                    strTot = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("total").Value), "#,##0.00")
                Catch ex As Exception
                    strTot = "0.00"
                End Try
                Try
                    strNomImp = documentoXML.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("impuesto").Value
                Catch ex As Exception
                    strNomImp = ""
                End Try
                ' The first retention's tax name decides the order. With "IVA" first, node 0 is
                ' the IVA retention and node 1 the ISR; otherwise node 0 is taken as ISR and node
                ' 1 as IVA. A missing node gives "0.00".
                If strNomImp = "IVA" Then
                    Try
                        strIvaRet = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                    Try
                        strIsrRet = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Retencion").Item(1).Attributes("importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                Else
                    Try
                        strIsrRet = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                    Try
                        strIvaRet = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Retencion").Item(1).Attributes("importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                End If
            Case Is = "3.3"
                Try
                    strSer = documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Serie").Value
                Catch ex As Exception
                    strSer = ""
                End Try
                Try
                    strFol = documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Folio").Value
                Catch ex As Exception
                    strFol = ""
                End Try
                Try
                    strFec = Format(CDate(documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Fecha").Value), "dd/MM/yyyy")
                Catch ex As Exception
                    strFec = ""
                End Try
                Select Case intSta
                    Case 0, 2
                        Try
                            strRfc = documentoXML.GetElementsByTagName("cfdi:Receptor").Item(0).Attributes("Rfc").Value
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        Try
                            strNom = documentoXML.GetElementsByTagName("cfdi:Receptor").Item(0).Attributes("Nombre").Value
                        Catch ex As Exception
                            strNom = ""
                        End Try
                    Case 1
                        Try
                            strRfc = documentoXML.GetElementsByTagName("cfdi:Emisor").Item(0).Attributes("Rfc").Value
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        Try
                            strNom = documentoXML.GetElementsByTagName("cfdi:Emisor").Item(0).Attributes("Nombre").Value
                        Catch ex As Exception
                            strNom = ""
                        End Try
                End Select
                Try
                    strUuid = documentoXML.GetElementsByTagName("tfd:TimbreFiscalDigital").Item(0).Attributes("UUID").Value
                Catch ex As Exception
                    strUuid = ""
                End Try
                Try
                    strSub = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("SubTotal").Value), "#,##0.00")
                Catch ex As Exception
                    strSub = "0.00"
                End Try
                Try
                    strIva = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Traslado").Item(0).Attributes("Importe").Value), "#,##0.00")
                Catch ex As Exception
                    strIva = "0.00"
                End Try
                Try
                    strTot = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Total").Value), "#,##0.00")
                Catch ex As Exception
                    strTot = "0.00"
                End Try
                Try
                    strNomImp = documentoXML.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("Impuesto").Value
                Catch ex As Exception
                    strNomImp = ""
                End Try
                ' Same ordering rule as in the 3.2 branch, using the capitalized attribute names.
                If strNomImp = "IVA" Then
                    Try
                        strIvaRet = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("Importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                    Try
                        strIsrRet = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Retencion").Item(1).Attributes("Importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                Else
                    Try
                        strIsrRet = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Retencion").Item(0).Attributes("Importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIsrRet = "0.00"
                    End Try
                    Try
                        strIvaRet = Format(CDec(documentoXML.GetElementsByTagName("cfdi:Retencion").Item(1).Attributes("Importe").Value), "#,##0.00")
                    Catch ex As Exception
                        strIvaRet = "0.00"
                    End Try
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Pushes the last parse into the labels; Asigna_campos later reads these labels back, not the
    ''' class fields.
    ''' </summary>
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
        ' Only the file name is shown, and Asigna_campos hands this name back as mFile.
        lblXml.Text = My.Computer.FileSystem.GetName(strTxt)
    End Sub

    ''' <summary>
    ''' CreateDirectory also creates any missing parents, so the first call builds the whole payroll
    ''' chain; the purchase Xml subfolder made here is the destination used by Mover_ArchivosXML.
    ''' </summary>
    Private Sub Verificar_CarpetaFE()
        Select Case Module1.modCnx
            Case 0, 2
                strDir = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Nomina\Cfd\" + modAno
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = Mid(CurDir(), 1, 2) + "\SierraDocs"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Compras\"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Compras\Cfd\"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Compras\Cfd\" + modAno
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Compras\Cfd\" + modAno + "\Xml"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Ventas\"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Ventas\Cfd\"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Ventas\Cfd\" + modAno
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Ventas\Cfd\" + modAno
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If
            Case 1
                ' Same tree on the server's c share when modCnx is 1.
                strDir = "\\" + modNomSvrSql + "\c\SierraDocs\FE\Nomina\Cfd\" + modAno
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" + modNomSvrSql + "\c\SierraDocs"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If
                strDir = "\\" + modNomSvrSql + "\c\SierraDocs"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = "\\" + modNomSvrSql + "\c\SierraDocs\FE\"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = "\\" + modNomSvrSql + "\c\SierraDocs\FE\Compras\"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = "\\" + modNomSvrSql + "\c\SierraDocs\FE\Compras\Cfd\"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = "\\" + modNomSvrSql + "\c\SierraDocs\FE\Compras\Cfd\" + modAno
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = "\\" + modNomSvrSql + "\c\SierraDocs\FE\Compras\Cfd\" + modAno + "\Xml"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = "\\" + modNomSvrSql + "\c\SierraDocs\FE\Ventas\"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = "\\" + modNomSvrSql + "\c\SierraDocs\FE\Ventas\Cfd\"
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

                strDir = "\\" + modNomSvrSql + "\c\SierraDocs\FE\Ventas\Cfd\" + modAno
                If Not Directory.Exists(strDir) Then
                    Directory.CreateDirectory(strDir)
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Blanks every label, as after a failed folio search in Button1_Click.
    ''' </summary>
    Private Sub Inicializar_Campos()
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

    ''' <summary>
    ''' Parses every XML file of strPathCfd into davCdx and writes the name of each file without a
    ''' UUID to CfdErr.txt, which is opened for the user when there are any.
    ''' </summary>
    Private Sub Cargar_vista()
        Cursor.Current = Cursors.WaitCursor
        intErr = 0
        strArchErr = strPathDocs + "\CfdErr.txt"
        Try
            ' The old list is deleted first; a missing file only raises an ignored error.
            Kill(strArchErr)
        Catch ex As Exception
        End Try
        ' File number 1 stays open until FileClose below because Registrar_EnGrid prints rejected
        ' file names to it during the loop.
        FileOpen(1, strArchErr, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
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
        ' Comes from the count made by Cargar_ListBox; the bar advances one step per file.
        intMax = intKont
        Parametros_ProgressBar()
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(strPathCfd, _
            FileIO.SearchOption.SearchTopLevelOnly, _
            "*.XML")

            PBar1.PerformStep()

            Try
                strNom = My.Computer.FileSystem.GetName(foundFile)
                ' strTxt must hold the full path before both calls: Asignar_campos reads it, and
                ' Registrar_EnGrid stores it as aArc.
                strTxt = strPathCfd + "\" + strNom
                strLinea = strNom
                Asignar_campos()
                Registrar_EnGrid()
            Catch ex As Exception
            End Try
        Next
        FileClose(1)
        PBar1.Visible = False
        Cursor.Current = Cursors.Default
        grdCdx.DataSource = davCdx
        ' Removes the '-' placeholder row from Carga_Cdx, which is first because the view has no
        ' sort. For example, 5 files give 6 rows, and 5 after the delete.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
            davCdx.Delete(grdCdx.CurrentRowIndex)
        End If
        grdCdx.DataSource = davCdx
        lblReg.Text = davCdx.Count.ToString

        ' The editor is opened only when at least one file was rejected.
        If intErr > 0 Then
            Beep()
            MessageBox.Show("Se detectaron " + intErr.ToString + " documentos XML sin Folio fiscal UUID_CFDI, " + Chr(13) + _
            "o que no se pudieron leer", "Documentos ilegibles...", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exhibe_ArchivoTxt()
        End If
    End Sub

    ''' <summary>
    ''' Adds a row from the last parse when it has a UUID, or logs the file name to file number 1
    ''' otherwise, so it is valid only inside Cargar_vista's loop while that file is open.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        If strUuid <> "" Then
            Try
                    ' AddNew and EndEdit commit the row straight into the view's table; nothing is
                    ' written to the database.
                    Dim dr As DataRowView = davCdx.AddNew()
                    dr.BeginEdit()
                    dr("aSer") = strSer
                    dr("aFol") = strFol
                    dr("aFec") = strFec
                    dr("aUuid") = strUuid
                    dr("aRfc") = strRfc
                    dr("aNom") = strNom
                    dr("aSub") = strSub
                    dr("aIva") = strIva
                    dr("aTot") = strTot
                    dr("aArc") = strTxt
                    dr.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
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


    ''' <summary>
    ''' The query has no FROM clause: it returns one row of '-' values only to give the table its
    ''' ten string columns. A new DataSet and view each time drop the previous mode's rows and
    ''' filter.
    ''' </summary>
    Private Sub Carga_Cdx()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx = "SELECT '-' AS aSer, '-' AS aFol, '-' AS aFec, '-' AS aUuid, '-' AS aRfc, " & _
                              "'-' AS aNom, '-' AS aSub, '-' AS aIva, '-' AS aTot, '-' AS aArc"
            dapCdx.SelectCommand = New _
            SqlCommand(strCdx, cnnBDCnt)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Re-binds the filtered view, moves to the first row if any, and shows the visible row count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCdx.DataSource = davCdx
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
        End If
        lblReg.Text = davCdx.Count
    End Sub


    ''' <summary>
    ''' Builds a DataView filter from the non-blank boxes joined by AND, each as a prefix match. For
    ''' example, A in series and O'Neil in name give (aSer LIKE 'A*') AND (aNom LIKE 'O''Neil*').
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFilSer = "(aSer LIKE " & PreparaStr(EscapaLike(txtSer.Text) & "*") & ")"
        strFilFol = "(aFol LIKE " & PreparaStr(EscapaLike(txtFol.Text) & "*") & ")"
        strFilRfc = "(aRfc LIKE " & PreparaStr(EscapaLike(txtRfc.Text) & "*") & ")"
        strFilNom = "(aNom LIKE " & PreparaStr(EscapaLike(txtNom.Text) & "*") & ")"
        strFiltro = ""
        If txtSer.Text <> "" Then
            strFiltro = strFilSer
        End If
        If txtFol.Text <> "" Then
            If strFiltro <> "" Then
                strFiltro &= " AND " & strFilFol
            Else
                strFiltro = strFilFol
            End If
        End If
        If txtRfc.Text <> "" Then
            If strFiltro <> "" Then
                strFiltro &= " AND " & strFilRfc
            Else
                strFiltro = strFilRfc
            End If
        End If
        If txtNom.Text <> "" Then
            If strFiltro <> "" Then
                strFiltro &= " AND " & strFilNom
            Else
                strFiltro = strFilNom
            End If
        End If
        ' An empty string removes the filter and shows every row.
        davCdx.RowFilter = strFiltro
    End Sub

    ''' <summary>
    ''' Opens the error list in the editor from the utilities folder under strPF. WaitForExit blocks
    ''' this form until the editor is closed; a missing editor only shows the error message.
    ''' </summary>
    Private Sub Exhibe_ArchivoTxt()
        ChDir(strPathDocs)

        Try
            proProc = New Process
            proProc.StartInfo.FileName = strPF + strDirUti + "\notepad.exe"
            proProc.StartInfo.Arguments = strArchErr
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.WaitForExit()
            proProc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' A mTip of "PN" forces payroll mode; otherwise the 22nd character of modVecCnt picks
    ''' purchases ("1") or sales.
    ''' </summary>
    Private Sub Iniciar_Forma()
        If mTip = "PN" Then
            Exhibe_XmlNomina()
            Exit Sub
        End If

        If Mid(modVecCnt, 22, 1) = "1" Then
            Exhibe_XmlCompras()
        Else
            Exhibe_XmlVentas()
        End If
    End Sub

    ''' <summary>
    ''' After loading, each assignment fires TextChanged, so clearing the boxes also clears the grid
    ''' filter.
    ''' </summary>
    Private Sub Inicializa_Filtros()
        txtSer.Text = ""
        txtFol.Text = ""
        txtRfc.Text = ""
        txtNom.Text = ""
    End Sub

    ''' <summary>
    ''' Examples: a*b becomes a[*]b, [x becomes [[]x, and *ab stays as it is.
    ''' </summary>
    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function

    ''' <summary>
    ''' Doubles apostrophes, trims and quotes: O'Neil* becomes 'O''Neil*'. A blank value gives NULL,
    ''' which Ejecuta_Proceso never produces because it always appends *. A box holding only spaces
    ''' therefore becomes '*' and matches all rows.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strRetVal As String
        Dim strApostrofe As String
        Dim strApostrofes As String
        If strValor.Trim = "" Then
            strRetVal = "NULL"
        Else
            strApostrofe = "'"
            strApostrofes = "''"
            strValor = Replace(strValor, strApostrofe, strApostrofes)
            strRetVal = strApostrofe & strValor.Trim & strApostrofe
        End If
        PreparaStr = strRetVal
    End Function

    ''' <summary>
    ''' Maximum is the file count from Cargar_ListBox; PerformStep stops at Maximum if more files
    ''' show up in between.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Parses the listed files one by one until one's folio equals txtFol exactly, shows the first
    ''' match and returns. If none match, it clears the labels and warns.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            strFolX = txtFol.Text.Trim
        Catch ex As Exception
            strFolX = ""
        End Try
        Cursor.Current = Cursors.WaitCursor
        ' The loop variable is the strLinea field, and ListBox1 holds names only, so the path is
        ' rebuilt from the current strPathCfd.
        For Each strLinea In ListBox1.Items
            Try
                strTxt = strPathCfd + "\" + strLinea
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
        MessageBox.Show("No localizó el folio " + strFolX, "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub

    ''' <summary>
    ''' Validates whichever file strTxt points at, set by a grid click or by the file dialog.
    ''' </summary>
    Private Sub Validar_Xml()
        RevisarCFDI(strTxt)
    End Sub

    ''' <summary>
    ''' Asks the tax authority's query service for the status of the file. The lowercase 3.2
    ''' attribute names are tried first, then the capitalized 3.3 ones; when both are absent,
    ''' reading .Value throws and the outer Catch shows the message.
    ''' </summary>
    Sub RevisarCFDI(ByVal xmlFileName As String)
        Dim micliente As ValidarXml.ConsultaCFDIServiceClient = Nothing
        Dim MiAcuse As ValidarXml.Acuse
        Dim documentoXML As New XmlDocument
        Dim folioFiscal As String
        Dim rfcEmisor As String
        Dim rfcReceptor As String
        Dim expresionImpresa As String
        Dim total As String

        Try
            micliente = New ValidarXml.ConsultaCFDIServiceClient
            MiAcuse = New ValidarXml.Acuse

            ''usa el timbre fiscal
            documentoXML.XmlResolver = Nothing
            documentoXML.Load(xmlFileName)
            ' If(a, b) takes the lowercase attribute when present, else the capitalized one; when
            ' both are missing, .Value on Nothing throws into the outer Catch.
            rfcEmisor = If(documentoXML.GetElementsByTagName("cfdi:Emisor").Item(0).Attributes("rfc"), documentoXML.GetElementsByTagName("cfdi:Emisor").Item(0).Attributes("Rfc")).Value
            rfcReceptor = If(documentoXML.GetElementsByTagName("cfdi:Receptor").Item(0).Attributes("rfc"), documentoXML.GetElementsByTagName("cfdi:Receptor").Item(0).Attributes("Rfc")).Value
            folioFiscal = documentoXML.GetElementsByTagName("tfd:TimbreFiscalDigital").Item(0).Attributes("UUID").Value
            total = If(documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("total"), documentoXML.GetElementsByTagName("cfdi:Comprobante").Item(0).Attributes("Total")).Value
            ' The total is the raw attribute text. For example, emitter X, receiver Y, total
            ' 1160.00 and UUID U give ?re=X&rr=Y&tt=1160.00&id=U.
            expresionImpresa = "?" & _
            "re=" & rfcEmisor & _
            "&rr=" & rfcReceptor & _
            "&tt=" & total & _
            "&id=" & folioFiscal

            MiAcuse = micliente.Consulta(expresionImpresa)
            strMensaje = "Status :   " + MiAcuse.CodigoEstatus + Chr(13) + _
            "Estado:   " + MiAcuse.Estado
            Beep()
            Try
                ' A status code starting with "S" is shown with the information icon; any other
                ' code, or a missing one, with the error icon.
                If Mid(MiAcuse.CodigoEstatus, 1, 1) = "S" Then
                    MessageBox.Show(strMensaje, "Resultado de Validación...", _
                    MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Else
                    MessageBox.Show(strMensaje, "Resultado de Validación...", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If
            Catch ex As Exception
                MessageBox.Show(strMensaje, "Resultado de Validación...", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        Catch ex As Exception
            strMensaje = ex.Message()
            Beep()
            MessageBox.Show(strMensaje, "Resultado de Validación...", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' Close can throw if the channel has faulted; Abort then releases it.
            If micliente IsNot Nothing Then
                Try
                    micliente.Close()
                Catch ex As Exception
                    micliente.Abort()
                End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Validation is offered only when strTxt names a file, which is why Load and the reset clear
    ''' strTxt before calling this.
    ''' </summary>
    Private Sub Verificar_BotonValidar()
        If Len(strTxt) > 0 Then
            ToolBar1.Buttons(8).Enabled = True
        Else
            ToolBar1.Buttons(8).Enabled = False
        End If
    End Sub

End Class
End Namespace
