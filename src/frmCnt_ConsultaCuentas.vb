' Shows the chart of accounts from the SQL database in a grid so the user can filter it, print it,
' pick one account to hand back through Module1, or export the catalogue as a zipped XML file in
' the SAT electronic-accounting format. On load, Exhibe_grid and then Exhibe_Catalogo each fill
' the shared view davCuenta and bind it to grdCuenta. The text boxes and combos only change that
' view's RowFilter through Procesa_grid, while cmbCat and chkCodAgr reload it from the database.
' Export runs Validar_Cuentas, then Crear_Xml, then Compacta_Arch. All three walk the rows by
' moving the grid's current row, because Asignar_Variables reads from that row.
Namespace TeldeLio
Public Class frmCnt_ConsultaCuentas
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    '>>>>>>>>>>inicio:DECLARA VARIABLES PARA FUNCIONAR CON SQL
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim dasCuenta As New DataSet
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim strCuenta As String
    ''' <summary>
    ''' Shared view behind grdCuenta, used for filtering, printing and export; each database load
    ''' replaces it with the new table's DefaultView, so any filter set earlier is dropped.
    ''' </summary>
    Dim davCuenta As New DataView
    Dim datCuenta As New DataTable
    '>>>>>>>>>>>fin:DECLARA VARIABLES PARA FUNCIONAR CON SQL

    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand

    '>>>Inicio: Declara para pasar form de reportes
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    '<<<Fin: Declara para pasar form de reportes
    Dim proProc As New Process
    Dim claRegSeg As New claseRegistraSeguridad
    Dim Respuesta
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCta As String
    Dim strFilBal As String
    Dim strFilRes As String
    Dim strFilCat As String
    Dim strMes As String
    Dim strRfc As String
    ''' <summary>
    ''' True while controls are being reset, so their change handlers skip Procesa_grid and
    ''' Exhibe_Catalogo.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' intKont holds the number of accounts Validar_Cuentas found without a grouping code; intMax
    ''' is the progress bar's upper bound.
    ''' </summary>
    Dim intI, intAno, intJ, intNivel, intMax, intKont As Integer
    Dim intMon As Integer
    Dim strCodAgr, strNumCta, strNomCta, strNat, strArch, strLinea As String
    Dim strPf As String
    Dim strArchXml As String
    ''' <summary>
    ''' Mid takes the first two characters of the current directory, the drive letter and colon, so
    ''' the documents folder sits at the root of that drive.
    ''' </summary>
    Dim strPathDocs As String = Mid$(CurDir$, 1, 2) & "\SierraDocs"
    Dim strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    Dim strMon As String
    Dim bolErrorCuentas As Boolean
    Dim strArchZip As String
    Dim ZipForge As New ComponentAce.Compression.ZipForge.ZipForge

    Private Sub frmCnt_ConsultaCuentas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Module1.modClaveCnt = ""
        bLoad = True

        ' bLoad is still True here, so clearing txtCta, txtNombre and the combos does not trigger
        ' Procesa_grid before any data exists.
        Inicializar_filtros()
        bLoad = False

        ' Exhibe_Catalogo runs further down and rebinds the grid to its own result, so what is
        ' shown after load comes from that second query.
        Exhibe_grid()
        Tool_tips()

        Module1.modStrSort = ""
        If Module1.modCatCta = 1 Then
            ' When Module1.modCatCta is 1, the Insertar button (index 4) is disabled, so an
            ' account can only be handed back by double-clicking.
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        Carga_anos()
        ' Months are assumed to be listed in order, so month n maps to index n - 1.
        cmbMes.SelectedIndex = CInt(Module1.modMesOpe) - 1
        ' Carga_anos lists 2000 to 2099, so the index is the year minus 2000; for example 2015
        ' gives index 15. A year outside that range makes the next assignment throw.
        intAno = Val(Module1.modAno) - 2000
        cmbAno.SelectedIndex = intAno

        If Module1.mTit = 1 Then
            Me.Text = "Sistema de Contabilidad   -   Catálogo de cuentas   -   Contabilidad Electrónica"
        End If
        strRfc = Module1.modRfc
        Try
            ' Spaces, hyphens, dots, commas and quotes are stripped from the RFC because it
            ' becomes the start of the export file name and the XML RFC attribute.
            strRfc = Replace(strRfc, "  ", "")
            strRfc = Replace(strRfc, " ", "")
            strRfc = Replace(strRfc, "-", "")
            strRfc = Replace(strRfc, ".", "")
            strRfc = Replace(strRfc, ",", "")
            strRfc = Replace(strRfc, "'", "")
        Catch ex As Exception

        End Try
        Module1.modRfc = strRfc
        ' Rebuilt here because setting cmbMes and cmbAno above already ran their handlers, while
        ' strRfc was still empty.
        txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "CT"
        ' Inicializar_filtros already set index 4, so this raises no change event; the explicit
        ' Exhibe_Catalogo call below loads the data.
        cmbCat.SelectedIndex = 4
        Exhibe_Catalogo()
        ' When the environment reports AMD64, the x86 Program Files folder is used;
        ' Exhibe_ArchivoTxt builds the notepad.exe path from this value.
        strPf = Environment.GetEnvironmentVariable("processor_architecture")
        If strPf = "AMD64" Then
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If

        lblNomMes.Text = Module1.modNomMes

        ' The grouping-code frame appears only when character 18 of Module1.modVecCnt is "1".
        If Mid(Module1.modVecCnt, 18, 1) = "1" Then
            fraCodAgr.Visible = True
        End If

        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Cases refer to the button's position in the toolbar's Buttons collection, so reordering
        ' buttons changes which action runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 'General
                Cursor.Current = Cursors.WaitCursor

                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
                Exit Sub
            ' Asigna_campos copies the current row into Module1 before the form closes. Any error
            ' is swallowed, and the form then stays open.
            Case 4 'Insertar
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
                Exit Sub
            Case 6 'Impresion
                Cursor.Current = Cursors.WaitCursor

                ' Both branches pass the currently filtered view to the report form; only the
                ' activity text given to Registra_seguridad differs.
                If chkDet.Checked Then
                    'Imprime Catalogo Detalle
                    Try
                        Module1.modRep = 1
                        Module1.modDataView = davCuenta
                        frmImpCatalogo.ShowDialog()
                        ' strTipo and strActividad are set before Module1.Registra_seguridad is
                        ' called, and that call takes no arguments.
                        strTipo = "R"
                        strActividad = "Reporte: Catálogo de cuentas.  Completo. "
                        Call Module1.Registra_seguridad()
                    Catch Exc As Exception
                    End Try
                    Cursor.Current = Cursors.Default
                    Exit Sub
                Else
                    'Imprime Catalogo Normal
                    Try
                        Module1.modRep = 1
                        Module1.modDataView = davCuenta
                        frmImpCatalogo.ShowDialog()
                        strTipo = "R"
                        strActividad = "Reporte: Catálogo de cuentas. Sólo catálogo. "
                        Call Module1.Registra_seguridad()
                    Catch Exc As Exception
                    End Try
                End If
            Case 8
                'Crear XML
                Try
                    ' An empty file name stops the export and flags txtXml through the error
                    ' provider.
                    If Len(txtXml.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtXml, "Debe indicar un nombre del archivo...")
                        txtXml.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtXml, "")
                    End If
                Catch ex As Exception
                End Try
                Beep()
                Respuesta = MessageBox.Show("Desea crear archivo XML catálogo de cuentas:" & Chr(13) & txtXml.Text.Trim & ".xml ?" & Chr(13) & Chr(13) & "Este archivo se crea en " & mPathXml & modAno & "\Catalogos", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If Respuesta = vbYes Then
                    ' Validar_Cuentas leaves in intKont the number of accounts with an empty
                    ' grouping code, and it writes their list to the text file.
                    Validar_Cuentas()
                    If intKont = 0 Then
                        Crear_Xml()
                        Compacta_Arch()
                        ' Compacta_Arch deletes the XML only after zipping it succeeds, so an XML
                        ' file that no longer exists means the zip was created.
                        If Not System.IO.File.Exists(strArchXml) Then
                            Beep()
                            MessageBox.Show("Archivo: " & txtXml.Text.Trim & ".zip,  creado en:" & Chr(13) & mPathXml & modAno & "\Catalogos", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        ' When some accounts lack a grouping code, export still goes ahead only if
                        ' character 14 of Module1.modVecCnt is "1"; otherwise the list is opened
                        ' in Notepad.
                        If Mid(Module1.modVecCnt, 14, 1) <> "1" Then
                            Beep()
                            MessageBox.Show("Se localizaron " & intKont.ToString & " cuentas sin código agrupador asignado " & Chr(13), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exhibe_ArchivoTxt()
                        Else
                            Crear_Xml()
                            Compacta_Arch()
                            If Not System.IO.File.Exists(strArchXml) Then
                                Beep()
                                MessageBox.Show("Archivo: " & txtXml.Text.Trim & ".zip,  creado en:" & Chr(13) & mPathXml & modAno & "\Catalogos", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    End If

                End If

            Case 10
                Cursor.Current = Cursors.WaitCursor
                ' Opens the SAT validation portal in the default browser.
                System.Diagnostics.Process.Start("https://ceportalvalidacionprod.clouda.sat.gob.mx/")

                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Every keystroke refilters the view once loading has finished.
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub txtCta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbBalRes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBalRes.SelectedIndexChanged
        If bLoad = False Then
            ' The chosen index is also stored in modBalRes, alongside filtering.
            modBalRes = cmbBalRes.SelectedIndex
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Handles both Click and CurrentCellChanged so that the whole current row is highlighted;
    ''' CurrentRowIndex is -1 when the grid has no rows.
    ''' </summary>
    Private Sub grdCuenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.CurrentCellChanged, grdCuenta.Click
        If grdCuenta.CurrentRowIndex <> -1 Then
            grdCuenta.Select(grdCuenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCuenta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.DoubleClick
        If grdCuenta.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the RowFilter, rebinds the grid, shows the row count and selects the first row when
    ''' any row is left.
    ''' </summary>
    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        grdCuenta.DataSource = davCuenta
        lblReg.Text = davCuenta.Count.ToString
        If davCuenta.Count > 0 Then
            grdCuenta.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Brackets, and any * or % that is neither first nor last, are wrapped in [] so the
        ' DataView LIKE treats them literally. A trailing * is then added to make a prefix match;
        ' for example "11*02" becomes '11[*]02*'.
        strFilCta = "(aCve LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtCta.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") + "*") & ")"
        strFilNombre = "(aNom LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") + "*") & ")"
        ' The first character of the account key (aRub) separates balance-sheet groups 1–3 from
        ' income-statement groups 4–5.
        strFilBal = "(aRub = '1' OR aRub = '2' OR aRub = '3')"
        strFilRes = "(aRub = '4' OR aRub = '5')"
        strFiltro = ""
        If txtCta.Text <> "" Then
            strFiltro = strFilCta
        End If
        If txtNombre.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        ' Index 0 adds nothing. For example, txtCta "1101" with index 1 gives "(aCve LIKE '1101*')
        ' AND (aRub = '1' OR aRub = '2' OR aRub = '3')".
        Select Case cmbBalRes.SelectedIndex
            Case 1
                If strFiltro = "" Then
                    strFiltro = strFilBal
                Else
                    strFiltro = strFiltro & " AND " & strFilBal
                End If
            Case 2
                If strFiltro = "" Then
                    strFiltro = strFilRes
                Else
                    strFiltro = strFiltro & " AND " & strFilRes
                End If
        End Select
        ' An empty string clears the filter; the same text is also published in modStrFiltro.
        davCuenta.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub


    Private Sub Inactivar_campos()
        grdCuenta.Enabled = False
        tbaPrincipal.Buttons.Item(2).Enabled = False
        tbaPrincipal.Buttons.Item(4).Enabled = False
    End Sub

    ''' <summary>
    ''' Reads the row at the grid's current index, which matches the view index because the grid is
    ''' bound to davCuenta. It throws if the view has no aCodAgr column.
    ''' </summary>
    Private Sub Asigna_campos()
        'Asigna valores seleccionados al formulario principal
        Module1.modClaveCnt = davCuenta(grdCuenta.CurrentRowIndex).Item("aCve").ToString.Trim
        Module1.modNomCta = davCuenta(grdCuenta.CurrentRowIndex).Item("aNom").ToString.Trim
        mCodAgr = davCuenta(grdCuenta.CurrentRowIndex).Item("aCodAgr").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        'Pone tool tips en procesos
        ToolTip1.SetToolTip(Me.grdCuenta, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Loads accounts into davCuenta. When mTipCon is 1, only first-level keys (4 characters) are
    ''' loaded, with fewer columns and no aCodAgr.
    ''' </summary>
    Private Sub Exhibe_grid()
        'Exhibe los registros
        Try
            cnnBDCnt.ConnectionString = Module1.modstrcnnBDCnt
            cnnBDCnt.Open()

            If Module1.mTipCon = 1 Then
                strCuenta = "SELECT LEFT(CntCat_Clave, 4) AS aCve, CntCat_Nombre AS aNom, LEFT(CntCat_Clave, 1) AS aRub, CntCat_Tip AS aTip, CntCat_Nat AS aNat, LEN(CntCat.CntCat_CodAgr) AS aLen FROM CntCat WHERE(Len(CntCat_Clave) = 4)"
            Else
                strCuenta = "SELECT CntCat.CntCat_Clave AS aCve, CntCat.CntCat_Nombre AS aNom, CntTip.CntTip_Nombre AS aTip, CntNat.CntNat_Nombre AS aNat, CntCat.CntCat_Cen AS aVec, LEFT(CntCat.CntCat_Clave, 1) AS aRub, CntCat.CntCat_Contra AS aContra, CntCat.CntCat_CodAgr AS aCodAgr, CntCat.CntCat_Mon AS aMon, CntCat.CntCat_Uuid AS aUuid, LEN(CntCat.CntCat_CodAgr) AS aLen FROM CntCat LEFT OUTER JOIN CntTip ON CntCat.CntCat_Tip = CntTip.CntTip_Clave LEFT OUTER JOIN CntNat ON CntCat.CntCat_Nat = CntNat.CntNat_Clave"
            End If
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dasCuenta = New DataSet

            dapCuenta.Fill(dasCuenta, "grdCuenta")
            datCuenta = dasCuenta.Tables("grdCuenta")

            ' DefaultView is used so that later RowFilter changes act on the same view the grid
            ' shows.
            If Not dasCuenta Is Nothing Then
                davCuenta = New DataView
                davCuenta = dasCuenta.Tables("grdCuenta").DefaultView
                grdCuenta.DataSource = davCuenta
                If davCuenta.Count > 0 Then
                    grdCuenta.Select(0)
                End If
            End If
        Catch exc As Exception
            ' Load errors are only reported, and the previous view stays bound.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The same connection and adapter objects are reused by the other loaders, which is
            ' why each one assigns ConnectionString again before Open.
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davCuenta.Count.ToString
    End Sub
    ''' <summary>
    ''' Resets the text filters and combos. txtXml can be edited only when character 17 of
    ''' Module1.modVecCnt is "1".
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtCta.Text = ""
        txtNombre.Text = ""
        cmbBalRes.SelectedIndex = 0
        cmbCat.SelectedIndex = 4

        If Mid(Module1.modVecCnt, 17, 1) = "1" Then
            txtXml.Enabled = True
        Else
            txtXml.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Builds an SQL literal. Blank or whitespace input gives NULL; otherwise single quotes are
    ''' doubled and the trimmed text is quoted, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'prepara un campo tipo carácter para guardarlo
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub cmbCat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCat.SelectedIndexChanged
        If bLoad = False Then
            Exhibe_Catalogo()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the view from vwCatCta down to the depth chosen in cmbCat, or only accounts that
    ''' have a grouping code when chkCodAgr is checked.
    ''' </summary>
    Private Sub Exhibe_Catalogo()
        'Exhibe los registros
        Try
            cnnBDCnt.ConnectionString = Module1.modstrcnnBDCnt
            cnnBDCnt.Open()

            If chkCodAgr.Checked = False Then
                Select Case cmbCat.SelectedIndex
                    Case 0
                        strCuenta = "SELECT * FROM vwCatCta "
                    Case 1
                        ' The lengths are passed as quoted strings, and SQL Server converts '4' to
                        ' the integer it is compared with.
                        strCuenta = "SELECT * FROM vwCatCta WHERE LEN(aCve) = " & PreparaStr("4")
                    Case 2
                        strCuenta = "SELECT * FROM vwCatCta WHERE LEN(aCve) = " & PreparaStr("4") & " OR LEN(aCve) = " & PreparaStr("9")
                    Case 3
                        strCuenta = "SELECT * FROM vwCatCta WHERE LEN(aCve) = " & PreparaStr("4") & " OR LEN(aCve) = " & PreparaStr("9") & " OR LEN(aCve) = " & PreparaStr("14")
                    Case 4
                        ' Key lengths 4, 9, 14 and 19 are levels 1 to 4, each level adding five
                        ' characters. Index 4 loads all four levels, and index 0 loads the whole
                        ' view.
                        strCuenta = "SELECT * FROM vwCatCta WHERE LEN(aCve) = " & PreparaStr("4") & " OR LEN(aCve) = " & PreparaStr("9") & " OR LEN(aCve) = " & PreparaStr("14") & " OR LEN(aCve) = " & PreparaStr("19")
                End Select
            Else
                ' With the check box set, cmbCat is ignored and rows come straight from CntCat
                ' where CntCat_CodAgr is non-empty.
                strCuenta = "SELECT CntCat.CntCat_Clave AS aCve, CntCat.CntCat_Nombre AS aNom, CntTip.CntTip_Nombre AS aTip, CntNat.CntNat_Nombre AS aNat, CntCat.CntCat_Cen AS aVec, LEFT(CntCat.CntCat_Clave, 1) AS aRub, CntCat.CntCat_Contra AS aContra, CntCat.CntCat_CodAgr AS aCodAgr, CntCat.CntCat_Mon AS aMon, CntCat.CntCat_Uuid AS aUuid FROM   CntCat LEFT OUTER JOIN CntTip ON CntCat.CntCat_Tip = CntTip.CntTip_Clave LEFT OUTER JOIN CntNat ON CntCat.CntCat_Nat = CntNat.CntNat_Clave WHERE  (LEN(CntCat.CntCat_CodAgr) > " & PreparaStr("0") & ")"
            End If
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dasCuenta = New DataSet

            dapCuenta.Fill(dasCuenta, "grdCuenta")
            datCuenta = dasCuenta.Tables("grdCuenta")

            If Not dasCuenta Is Nothing Then
                davCuenta = New DataView
                ' The new view has no RowFilter, so the text filters apply again only at the next
                ' Procesa_grid.
                davCuenta = dasCuenta.Tables("grdCuenta").DefaultView
                grdCuenta.DataSource = davCuenta
                If davCuenta.Count > 0 Then
                    grdCuenta.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davCuenta.Count.ToString
    End Sub

    ''' <summary>
    ''' Writes one Ctas element for each row of davCuenta in its current filter and sort order.
    ''' Whatever the grid shows is what gets exported.
    ''' </summary>
    Private Sub Crear_Xml()
        Dim xwCta As System.Xml.XmlTextWriter
        Dim ex As Exception

        ' The path is mPathXml, then the year, then \Catalogos\, then the name typed in txtXml
        ' with .xml; Compacta_Arch relies on the same pieces.
        strArchXml = mPathXml & modAno & "\Catalogos\" & txtXml.Text.Trim & ".xml"
        Try
            ' Deletes any earlier file first; the error raised when it does not exist is ignored.
            Kill(strArchXml)
        Catch ex
        End Try
        xwCta = New System.Xml.XmlTextWriter(strArchXml, System.Text.Encoding.UTF8)
        With xwCta
            .Formatting = System.Xml.Formatting.Indented
            .Indentation = 4
            .WriteStartDocument()
            ' Root Catalogo element in the catalogocuentas prefix of the CatalogoCuentas 1.3
            ' namespace, with the schema location declared through xsi.
            .WriteStartElement("catalogocuentas", "Catalogo", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/CatalogoCuentas")
            .WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            .WriteAttributeString("xsi", "schemaLocation", Nothing, "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/CatalogoCuentas http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/CatalogoCuentas/CatalogoCuentas_1_3.xsd")

            .WriteStartAttribute("Version")
            .WriteValue("1.3")
            .WriteEndAttribute()
            .WriteStartAttribute("RFC")
            .WriteValue(Module1.modRfc.Trim)
            .WriteEndAttribute()
            .WriteStartAttribute("Mes")
            .WriteValue(cmbMes.SelectedItem.ToString)
            .WriteEndAttribute()
            .WriteStartAttribute("Anio")
            .WriteValue(cmbAno.SelectedItem.ToString)
            .WriteEndAttribute()

            ' The progress bar advances by one for each row.
            intMax = davCuenta.Count
            Call Parametros_ProgressBar()
            For intJ = 0 To davCuenta.Count - 1
                PBar1.PerformStep()
                ' Moving the grid's current row is how Asignar_Variables is told which view row to
                ' read.
                grdCuenta.CurrentRowIndex = intJ
                grdCuenta.UnSelect(grdCuenta.CurrentRowIndex)

                'Asigna variables a datos
                Call Asignar_Variables()

                'Crea archivo xml
                .WriteStartElement("catalogocuentas", "Ctas", "http://www.sat.gob.mx/esquemas/ContabilidadE/1_3/CatalogoCuentas")

                .WriteStartAttribute("CodAgrup")
                .WriteValue(strCodAgr)
                .WriteEndAttribute()
                .WriteStartAttribute("NumCta")
                .WriteValue(strNumCta)
                .WriteEndAttribute()
                .WriteStartAttribute("Desc")
                .WriteValue(strNomCta)
                .WriteEndAttribute()
                ' Nivel comes from the key length through Asignar_Variables.
                .WriteStartAttribute("Nivel")
                .WriteValue(intNivel)
                .WriteEndAttribute()
                .WriteStartAttribute("Natur")
                .WriteValue(strNat)
                .WriteEndAttribute()
                .WriteEndElement()
            Next

            .WriteEndElement()
            .WriteEndDocument()
            .Flush()
            .Close()
        End With

        ' Returns the grid to its first row after the loop has moved it to the last row.
        If grdCuenta.CurrentRowIndex <> -1 Then
            grdCuenta.CurrentRowIndex = 0
            grdCuenta.Select(0)
        End If
        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Copies the current row into form fields. Item returns Object and .Trim is late bound, so a
    ''' DBNull or missing column throws and the field becomes empty.
    ''' </summary>
    Private Sub Asignar_Variables()
        'Asigna valores de cuenta
        Try
            strCodAgr = davCuenta(grdCuenta.CurrentRowIndex).Item("aCodAgr").Trim
        Catch ex As Exception
            strCodAgr = ""
        End Try
        Try
            strNumCta = davCuenta(grdCuenta.CurrentRowIndex).Item("aCve").Trim
        Catch ex As Exception
            strNumCta = ""
        End Try
        Try
            strNomCta = davCuenta(grdCuenta.CurrentRowIndex).Item("aNom").Trim
        Catch ex As Exception
            strNomCta = ""
        End Try
        ' For example, a key of length 9 gives level 2. Any other length leaves intNivel as set
        ' for the previous row.
        Select Case Len(strNumCta)
            Case 4
                intNivel = 1
            Case 9
                intNivel = 2
            Case 14
                intNivel = 3
            Case 19
                intNivel = 4
        End Select
        Try
            strNat = davCuenta(grdCuenta.CurrentRowIndex).Item("aNat").Trim
        Catch ex As Exception
            strNat = ""
        End Try

        ' strMon falls back to MXN when the row has no aMon value.
        Try
            strMon = davCuenta(grdCuenta.CurrentRowIndex).Item("aMon")
        Catch ex As Exception
            strMon = "MXN"
        End Try
    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        ' Retyping the year or month overwrites any name the user typed; the name is RFC + year +
        ' month text + CT.
        txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "CT"
    End Sub

    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        txtXml.Text = strRfc & cmbAno.SelectedItem & cmbMes.SelectedItem & "CT"
    End Sub

    ''' <summary>
    ''' Fills 100 years, 2000 to 2099, so each year's index is the year minus 2000.
    ''' </summary>
    Private Sub Carga_anos()
        'Pone años del sistema
        intI = 0
        intAno = 2000
        Do

            cmbAno.Items.Add(intAno.ToString)
            intI = intI + 1
            intAno = intAno + 1
        Loop While intAno <= 2099

    End Sub

    ''' <summary>
    ''' Maximum equals intMax and Step is 1, so one PerformStep per row fills the bar exactly.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        'parametros de barra de progreso
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Lists accounts without a grouping code in Cuentas.txt and, for each first-level account,
    ''' rewrites the stored nature of that account and all its sub-accounts.
    ''' </summary>
    Private Sub Validar_Cuentas()
        Dim exc As Exception

        strArch = strPathDocs & "\Cuentas.txt"
        Try
            Kill(strArch)
        Catch exc
        End Try
        ' Opens the file as VB file number 1; Registrar_Error writes to that same number until
        ' FileClose.
        FileOpen(1, strArch, OpenMode.Output)
        intMax = davCuenta.Count
        Call Parametros_ProgressBar()
        intKont = 0
        strLinea = "CUENTAS SIN CODIGO AGRUPADOR ASIGNADO"
        Registrar_Error()
        strLinea = " "
        Registrar_Error()
        ' Reset after the two heading lines, which Registrar_Error also counted, so intKont counts
        ' only accounts.
        intKont = 0
        ' Actualiza_datos runs on this connection, so it must be open for the whole loop.
        cnnBDCnt.ConnectionString = Module1.modstrcnnBDCnt
        cnnBDCnt.Open()
        For intI = 0 To davCuenta.Count - 1
            PBar1.PerformStep()
            grdCuenta.CurrentRowIndex = intI
            grdCuenta.UnSelect(grdCuenta.CurrentRowIndex)

            'Asigna variables a datos
            Call Asignar_Variables()

            ' Only 4-character keys are processed. D becomes 0 and A becomes 1, and any other
            ' value is written unchanged.
            If Len(strNumCta) = 4 Then
                Select Case strNat
                    Case "D"
                        strNat = "0"
                    Case "A"
                        strNat = "1"
                End Select

                ' For example, key 1101 with nature D produces "UPDATE CntCat SET CntCat_Nat = '0'
                ' WHERE LEFT(CntCat_Clave, 4) = '1101'".
                strCuenta = "UPDATE CntCat SET CntCat_Nat = " & PreparaStr(strNat) & " WHERE LEFT(CntCat_Clave, " & Len(strNumCta) & ") = " & PreparaStr(strNumCta)
                dapCuenta.UpdateCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)

                'Actualiza datos
                strDatos = strCuenta
                Call Actualiza_datos()
            End If

            'valida cuentas sin codigo agrupador
            If Len(strCodAgr) = 0 Then
                strLinea = ""
                strLinea = strLinea & strNumCta & " "
                strLinea = strLinea & strNomCta
                Registrar_Error()
            End If
        Next
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
        PBar1.Visible = False
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Appends strLinea to file number 1 and counts it; a write error is shown, and the counter
    ''' still increases.
    ''' </summary>
    Private Sub Registrar_Error()
        Dim exc As Exception
        'Escribe la linea en el archivo de texto
        Try
            Print(1, strLinea)
        Catch exc
            MessageBox.Show(exc.Message.ToString)
        End Try
        ' Ends the line, because Print alone does not add a line break.
        PrintLine(1)
        intKont = intKont + 1
    End Sub


    ''' <summary>
    ''' Executes the SQL in strDatos on cnnBDCnt, which the caller must already have opened.
    ''' Failures are shown and do not stop the caller's loop.
    ''' </summary>
    Private Sub Actualiza_datos()
        'Prepara y ejecuta actualización de datos
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the validation list with the notepad.exe under strPf plus strDirUti.
    ''' </summary>
    Private Sub Exhibe_ArchivoTxt()
        ChDir(strPathDocs)
        Try
            proProc = New Process()
            proProc.StartInfo.FileName = strPf & strDirUti & "\notepad.exe"
            proProc.StartInfo.Arguments = strArch
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            ' Blocks this form until the editor is closed.
            proProc.WaitForExit()
            proProc.Close()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces any earlier zip of the same name with one containing the exported XML, then deletes
    ''' the XML.
    ''' </summary>
    Private Sub Compacta_Arch()
        Dim ex1, ex2, ex3 As Exception

        strArchZip = Module1.mPathXml & Module1.modAno & "\Catalogos\" & txtXml.Text.Trim & ".zip"
        Try
            Kill(strArchZip)
        Catch ex1
        End Try
        strArchZip = Module1.mPathXml & Module1.modAno & "\Catalogos\"
        ' The archive name and the file to add are relative, so the current directory must be the
        ' Catalogos folder.
        ChDir(strArchZip)
        Try
            ZipForge.FileName = txtXml.Text.Trim & ".zip"
            ZipForge.OpenArchive(System.IO.FileMode.Create)

            ZipForge.BaseDir = strArchZip
            ZipForge.AddFiles(txtXml.Text.Trim & ".xml")
        Catch ex2
            ' On failure the message is shown and the method returns before the XML is deleted;
            ' the Finally block still closes the archive.
            MsgBox(ex2.ToString)
            Exit Sub
        Finally
            ZipForge.CloseArchive()
        End Try

        Try
            ' Deleting the XML here is what the toolbar handler checks to decide whether to report
            ' success.
            Kill(strArchZip & txtXml.Text.Trim & ".xml")
        Catch ex3
        End Try
    End Sub

    ''' <summary>
    ''' Toggling the grouping-code filter reloads the view from the database once loading has
    ''' finished.
    ''' </summary>
    Private Sub chkCodAgr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCodAgr.CheckedChanged
        If Not bLoad Then
            Exhibe_Catalogo()
        End If
    End Sub
End Class
End Namespace
