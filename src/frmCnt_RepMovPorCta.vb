' Lets the user filter accounting movements (CntCdx rows joined to CntPol) by date range, aPol
' prefix, account and aTip "PA" exclusion, shows them in grdCdx, and passes a view to
' frmCnt_ImpReportes for output. Exhibe_grid loads every joined row once into datCdx. After that,
' Ejecuta_Filtro turns the controls into two filter strings: strFiltro for the in-memory DataView
' and strFiltroSql for queries on vwMovXcta. Procesa_grid applies them. For the per-account
' summary, Leer_Ctas reads one row per account, Bw1_DoWork fills each row's totals with SQL sums,
' and Bw1_RunWorkerCompleted filters the accounts and opens the report dialog. Filter strings,
' totals and loop counters live in shared form fields, so each builder overwrites what the last
' one left.
Option Explicit On 

Imports System.Data
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_RepMovPorCta
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' cnnBDCnt serves Exhibe_grid and Leer_Ctas, cnnBDCntSum serves the SQL totals in Procesa_grid
    ''' and Bw1_DoWork, and cnnBDCntFec serves Limite_Fechas; each user resets ConnectionString
    ''' before opening and disposes the connection afterwards.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCntSum As New SqlConnection
    Dim cnnBDCntFec As New SqlConnection
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New Data.SqlClient.SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    ''' <summary>
    ''' Holds every loaded movement unfiltered; davCdx is its default view and carries the current
    ''' RowFilter and Sort.
    ''' </summary>
    Dim datCdx As New DataTable
    Dim dapCta As New SqlDataAdapter
    Dim dasCta As New DataSet
    Dim cmdCta As New Data.SqlClient.SqlCommand
    Dim strCta As String
    Dim davCta As New DataView
    Dim datCta As New DataTable
    Dim dapFec As New SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New Data.SqlClient.SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable
    Dim strSum As String
    Dim cmdSum As New Data.SqlClient.SqlCommand

    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad

    Dim dr1, dr2, dr3, dr4 As DataRow
    ''' <summary>
    ''' Shared filter fragments rebuilt by Ejecuta_Filtro and Ejecuta_Filtro2; any caller must
    ''' rebuild them right before use because the other builder leaves different content behind.
    ''' </summary>
    Dim strFiltro, strFilNombre, strFilMes, strFilOrd, strFilPa, strFilCta, strFilZro, strFilFecha As String
    Dim strClave, strFecha1, strFecha2, strFiltroSql As String
    Dim decDeb, decHab As Decimal
    Dim datFecha1, datFecha2 As Date
    ''' <summary>
    ''' intI is the loop counter for Cargar_Movs, Calcula_total and Bw1_DoWork alike; intMax sizes
    ''' the progress bar.
    ''' </summary>
    Dim intReg, intI, intMax As Integer
    ''' <summary>
    ''' While True, the text and date change handlers skip Procesa_grid, so programmatic resets of
    ''' the controls do not trigger filtering.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim Respuesta As Object
    ''' <summary>
    ''' When True, Procesa_grid also queries the database for debit and credit totals; it is only
    ''' raised around the call made by toolbar button 6.
    ''' </summary>
    Dim bolFil As Boolean

    Private Sub frmCnt_RepMovPorCta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Clearing the text boxes and moving the date pickers raises their change events; bLoad
        ' keeps those events from filtering an empty grid.
        bLoad = True
        Inicializar_filtros()
        bLoad = False

        Tool_tips()

        dtpFecImp.Text = Today.ToShortDateString

        modStrSort = ""

        lblNomMes.Text = modNomMes

        ' The "PA" exclusion in the filters applies only when the start month is January, so the
        ' checkbox that controls it is shown only then.
        If dtpFechaIni.Value.Month = 1 Then
            chkPolApe.Visible = True
        Else
            chkPolApe.Visible = False
        End If

        ' Printing stays off until movements have been loaded with button 6.
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = True

        txtNombre.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            ' Resets every filter; with bLoad False, each control reset also fires its change
            ' handler before this explicit Procesa_grid.
            Case 2  ' Exhibir todo
                Cursor.Current = Cursors.WaitCursor

                Inicializar_filtros()
                Procesa_grid()

                tbaPrincipal.Buttons(4).Enabled = (datCdx.Rows.Count <> 0)
                tbaPrincipal.Buttons(6).Enabled = (datCdx.Rows.Count = 0)

                Cursor.Current = Cursors.Default

            Case 4
                ' Ignores a print request while the account summary is still being computed in the
                ' background.
                If Bw1.IsBusy Then Exit Sub
                Cursor.Current = Cursors.WaitCursor

                modFecImp = dtpFecImp.Value.ToShortDateString
                ' modFecSta is a blank when the chosen print date is today and "f" when it
                ' differs.
                If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                    modFecSta = " "
                Else
                    modFecSta = "f"
                End If
                modFiltro = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
                If txtNombre.Text <> "" Then modFiltro = modFiltro & "  Poliza:" & txtNombre.Text.Trim
                If txtCta.Text <> "" Then modFiltro = modFiltro & "  Cuenta:" & txtCta.Text.Trim

                ' Summary path. The account query is the same whether chkSrt is checked or not;
                ' each row starts with zero totals for Bw1_DoWork to fill.
                If chkRes.Checked Then
                    If chkSrt.Checked Then
                        strCta = "SELECT aCta, aNom, 0.00 AS aDeb, 0.00 AS aHab FROM dbo.vwMovXcta GROUP BY aCta, aNom "
                    Else
                        strCta = "SELECT aCta, aNom, 0.00 AS aDeb, 0.00 AS aHab FROM dbo.vwMovXcta GROUP BY aCta, aNom "
                    End If

                    Leer_Ctas()
                    davCta.Sort = "aCta"

                    ' The bar's maximum is the account count, matching the row index that
                    ' Bw1_DoWork reports as progress.
                    intMax = davCta.Count
                    Parametros_ProgressBar()

                    btnCancelar.Visible = True
                    Bw1.WorkerReportsProgress = True
                    Bw1.WorkerSupportsCancellation = True
                    ' Locks the filter controls because Bw1_DoWork reads txtNombre, the date
                    ' pickers and chkPolApe while it runs.
                    Habilitar_filtros(False)
                    Bw1.RunWorkerAsync()

                Else
                    ' Detail path: orders the already-filtered movements by account, date and
                    ' aPol, and picks modRep 33 or 32 from chkSrt before opening the report
                    ' dialog.
                    davCdx.Sort = "aCta, aFec, aPol"
                    If chkSrt.Checked Then
                        modRep = 33
                    Else
                        modRep = 32
                    End If
                    modDataView = davCdx
                    frmImpCatalogo.ShowDialog()

                    ' Records the report action through Registra_seguridad using strTipo and
                    ' strActividad.
                    strTipo = "R"
                    strActividad = "Reporte: Diario General. "
                    Registra_seguridad()
                End If

                Cursor.Current = Cursors.Default

            Case 6  ' Exhibir movimientos
                Cursor.Current = Cursors.WaitCursor

                ' Reloads all movements, then applies the filters with bolFil set so the footer
                ' totals come from SQL; bolFil is cleared again so later filter edits stay in
                ' memory.
                Exhibe_grid()
                bolFil = True
                Procesa_grid()
                bolFil = False

                tbaPrincipal.Buttons(4).Enabled = True
                tbaPrincipal.Buttons(6).Enabled = False

                Cursor.Current = Cursors.Default

        End Select
    End Sub

    Private Sub mnuConCatCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        Dim frmCatCta As New frmCnt_CatCtaDesMay
        frmCatCta.ShowDialog()
        frmCatCta.Dispose()
        ' The catalog dialog leaves the chosen key in modClaveCnt; assigning it to txtCta fires
        ' txtCta_TextChanged, which re-filters the grid.
        If modClaveCnt <> "" Then txtCta.Text = modClaveCnt
        txtCta.Focus()
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        ' Re-filters on every keystroke, so the grid follows the aPol prefix as it is typed.
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If Not bLoad Then
            If dtpFechaIni.Value.Month = 1 Then
                chkPolApe.Visible = True
            Else
                chkPolApe.Visible = False
            End If
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub chkPolApe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPolApe.CheckedChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub txtCta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub grdCdx_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.CurrentCellChanged
        ' Highlights the whole row under the current cell.
        If grdCdx.DataSource.Count > 0 Then grdCdx.Select(grdCdx.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Fills debit and credit totals for each account row from the movements already in datCdx via
    ''' DataTable.Compute, instead of querying the database the way Bw1_DoWork does.
    ''' </summary>
    Private Sub Cargar_Movs()
        If davCta.Count > 0 Then
            intMax = davCta.Count
            Parametros_ProgressBar()
            For intI = 0 To davCta.Count - 1
                PBar1.PerformStep()
                Try
                    ' Reads rows by position from the table, not from davCta, so the order is the
                    ' table's own and ignores the view's sort.
                    dr1 = dasCta.Tables("tblCta").Rows(intI)
                    Try
                        strClave = dr1("aCta")
                        Ejecuta_Filtro2()
                        strFilCta = "(aCta = " & PreparaStr(strClave) & ")"
                        ' A blank account key adds no account condition, so that row would receive
                        ' the totals for the whole date range.
                        If strClave <> "" Then strFiltro = strFiltro & " AND " & strFilCta
                        Try
                            ' Compute returns DBNull when no row matches; the failed conversion
                            ' lands in the Catch and the total becomes 0.
                            decDeb = datCdx.Compute("SUM(aDeb)", strFiltro)
                        Catch ex As Exception
                            decDeb = 0
                        End Try
                        Try
                            decHab = datCdx.Compute("SUM(aHab)", strFiltro)
                        Catch ex As Exception
                            decHab = 0
                        End Try

                        dr1("aDeb") = decDeb
                        dr1("aHab") = decHab

                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)

                End Try
            Next
            PBar1.Visible = False
        End If

    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Filtro()

        ' Before Exhibe_grid has run the table is empty, and the filter is not applied.
        If datCdx.Rows.Count <> 0 Then
            davCdx.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If

        grdCdx.DataSource = davCdx
        lblReg.Text = davCdx.Count.ToString

        If grdCdx.DataSource.Count > 0 Then grdCdx.Select(0)

        ' SUM over no matching rows returns DBNull, which fails the Decimal conversion and falls
        ' back to 0 in each Catch.
        If bolFil Then
            cnnBDCntSum.ConnectionString = modstrcnnBDCnt
            cnnBDCntSum.Open()
            strSum = "SELECT SUM(aDeb) FROM vwMovXcta WHERE " & strFiltroSql
            cmdSum = New SqlCommand(strSum, cnnBDCntSum)
            Try
                decDeb = cmdSum.ExecuteScalar
            Catch ex As Exception
                decDeb = 0
            End Try
            strSum = "SELECT SUM(aHab) FROM vwMovXcta WHERE " & strFiltroSql
            cmdSum = New SqlCommand(strSum, cnnBDCntSum)
            Try
                decHab = cmdSum.ExecuteScalar
            Catch ex As Exception
                decHab = 0
            End Try
            lblDeb.Text = Format(decDeb, "#,##0.00")
            lblHab.Text = Format(decHab, "#,##0.00")
            cnnBDCntSum.Close()
            cnnBDCntSum.Dispose()
        Else
            ' Without bolFil the totals are zeroed, but lblDeb and lblHab keep their previous
            ' text.
            decDeb = 0
            decHab = 0

        End If
    End Sub

    ''' <summary>
    ''' Builds the same conditions twice. strFiltro uses short-date text for the DataView, and
    ''' strFiltroSql uses yyyyMMdd literals for SQL Server, which reads that form independent of
    ''' language settings. With txtNombre "A1", txtCta "1101", a January start and chkPolApe
    ''' unchecked, strFiltroSql is the date range AND (aPol LIKE 'A1%') AND (aTip &lt;&gt; 'PA') AND
    ''' (aCta = '1101').
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        strFilNombre = "(aPol LIKE " & PreparaStr(txtNombre.Text & "%") & ")"
        strFilCta = "(aCta = " & PreparaStr(txtCta.Text) & ")"
        strFilPa = "(aTip <> " & PreparaStr("PA") & ")"
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        strFiltro = strFilFecha
        If txtNombre.Text <> "" Then strFiltro = strFiltro & " AND " & strFilNombre
        If dtpFechaIni.Value.Month = 1 Then
            If chkPolApe.Checked = False Then strFiltro = strFiltro & " AND " & strFilPa
        End If
        If txtCta.Text <> "" Then strFiltro = strFiltro & " AND " & strFilCta

        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(strFecha1) & " AND aFec <= " & PreparaStr(strFecha2) & ")"

        strFiltroSql = strFilFecha
        If txtNombre.Text <> "" Then strFiltroSql = strFiltroSql & " AND " & strFilNombre
        If dtpFechaIni.Value.Month = 1 Then
            If chkPolApe.Checked = False Then strFiltroSql = strFiltroSql & " AND " & strFilPa
        End If
        If txtCta.Text <> "" Then strFiltroSql = strFiltroSql & " AND " & strFilCta

    End Sub

    ''' <summary>
    ''' Variant for the per-account totals: it leaves out the account condition because callers
    ''' append one per account row, and its date range uses yyyyMMdd literals.
    ''' </summary>
    Private Sub Ejecuta_Filtro2()
        strFilNombre = "(aPol LIKE " & PreparaStr(txtNombre.Text & "%") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(strFecha1) & " AND aFec <= " & PreparaStr(strFecha2) & ")"
        strFilPa = "(aTip <> " & PreparaStr("PA") & ")"

        strFiltro = strFilFecha
        If txtNombre.Text <> "" Then strFiltro = strFiltro & " AND " & strFilNombre
        If dtpFechaIni.Value.Month = 1 Then
            If chkPolApe.Checked = False Then
                strFiltro = strFiltro & " AND " & strFilPa
            End If
        End If

    End Sub

    Private Sub Inactivar_campos()
        grdCdx.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(grdCdx, "Click en columna para seleccionar")

    End Sub

    ''' <summary>
    ''' Loads every joined movement with no WHERE clause; all narrowing happens afterwards through
    ''' davCdx.RowFilter in Procesa_grid.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx = "SELECT dbo.CntCdx.CntCdx_Clave AS aPol, dbo.CntPol.CntPol_Fec AS aFec, dbo.CntCdx.CntCdx_Cta AS aCta, dbo.CntCdx.CntCdx_Nom AS aNom, " & _
                     "dbo.CntCdx.CntCdx_Deb AS aDeb, dbo.CntCdx.CntCdx_Hab AS aHab, dbo.CntCdx.CntCdx_Des AS aDes, dbo.CntPol.CntPol_Tip AS aTip, " & _
                     "dbo.CntPol.CntPol_Mes AS aMes, dbo.CntPol.CntPol_Fol AS aFol " & _
                     "FROM dbo.CntCdx INNER JOIN " & _
                     "dbo.CntPol ON dbo.CntCdx.CntCdx_Clave = dbo.CntPol.CntPol_Clave"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                ' davCdx is replaced by the new table's default view, so any earlier RowFilter or
                ' Sort is lost until Procesa_grid runs again.
                davCdx = dasCdx.Tables("grdCdx").DefaultView
                grdCdx.DataSource = davCdx
                If grdCdx.DataSource.Count > 0 Then grdCdx.Select(0)
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter and DataSet are disposed here, but the loaded table stays referenced
            ' through datCdx and davCdx.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

        lblReg.Text = davCdx.Count.ToString

    End Sub

    ''' <summary>
    ''' Runs whatever query is in strCta, so callers must set strCta first; the result becomes
    ''' datCta and its default view davCta.
    ''' </summary>
    Private Sub Leer_Ctas()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCnt)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tblCta")
            datCta = dasCta.Tables("tblCta")
            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("tblCta").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Calcula_total()
        decDeb = 0
        decHab = 0
        ' The count is turned into text and converted back into the Integer intReg.
        intReg = davCdx.Count.ToString
        ' Walks every visible row by moving the grid's current row, summing aDeb and aHab from the
        ' view at that position, then returns to the first row.
        For intI = 1 To intReg
            grdCdx.CurrentRowIndex = intI - 1
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            decDeb = decDeb + davCdx.Item(grdCdx.CurrentRowIndex)("aDeb")
            decHab = decHab + davCdx.Item(grdCdx.CurrentRowIndex)("aHab")
        Next
        lblDeb.Text = Format(decDeb, "#,##0.00")
        lblHab.Text = Format(decHab, "#,##0.00")
        If grdCdx.DataSource.Count > 0 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Clears the text filters and option checkboxes, then re-reads the date limits from the
    ''' database.
    ''' </summary>
    Private Sub Inicializar_filtros()
        bolFil = False
        txtNombre.Text = ""
        chkSrt.Checked = False
        chkRes.Checked = False
        chkZro.Checked = False
        txtCta.Text = ""

        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' A blank value becomes the literal NULL, so a blank key yields "(aCta = NULL)". Otherwise
    ''' single quotes are doubled and the trimmed text is quoted; for example ab'c becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Bounds the pickers by the earliest and latest CntPol_Fec and selects that full range; on an
    ''' empty table MIN and MAX return DBNull, the cast fails, and Today is used.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDCntFec.ConnectionString = modstrcnnBDCnt
            cnnBDCntFec.Open()

            strFec = "SELECT MIN(CntPol_Fec) FROM CntPol"
            cmdFec = New SqlCommand(strFec, cnnBDCntFec)
            Try
                datFecha1 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try

            strFec = "SELECT MAX(CntPol_Fec) FROM CntPol"
            cmdFec = New SqlCommand(strFec, cnnBDCntFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try

            ' Only the start picker gets a minimum and only the end picker gets a maximum.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception
        Finally
            cnnBDCntFec.Close()
            cnnBDCntFec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. For each account row it builds the shared filter plus that
    ''' account's condition, asks vwMovXcta for SUM(aDeb) and SUM(aHab), and writes them into the
    ''' row. Cancellation is checked before each row.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        If davCta.Count > 0 Then

            cnnBDCntSum.ConnectionString = modstrcnnBDCnt
            cnnBDCntSum.Open()

            For intI = 0 To davCta.Count - 1

                If Bw1.CancellationPending Then
                    e.Cancel = True
                    Exit For
                Else
                    Bw1.ReportProgress(intI)
                End If
                Try
                    dr1 = dasCta.Tables("tblCta").Rows(intI)
                    Try
                        strClave = dr1("aCta")
                        Ejecuta_Filtro2()
                        strFilCta = "(aCta = " & PreparaStr(strClave) & ")"
                        If strClave <> "" Then strFiltro = strFiltro & " AND " & strFilCta
                        strSum = "SELECT SUM(aDeb) FROM vwMovXcta WHERE " & strFiltro
                        cmdSum = New SqlCommand(strSum, cnnBDCntSum)
                        Try
                            decDeb = cmdSum.ExecuteScalar
                        Catch ex As InvalidCastException
                            decDeb = 0
                        End Try
                        strSum = "SELECT SUM(aHab) FROM vwMovXcta WHERE " & strFiltro
                        cmdSum = New SqlCommand(strSum, cnnBDCntSum)
                        Try
                            decHab = cmdSum.ExecuteScalar
                        Catch ex As InvalidCastException
                            decHab = 0
                        End Try
                        dr1("aDeb") = decDeb
                        dr1("aHab") = decHab

                    Catch ex As Exception When Not TypeOf ex Is SqlException
                        MessageBox.Show(ex.Message.ToString)

                    End Try
                Catch ex As Exception When Not TypeOf ex Is SqlException
                    MessageBox.Show(ex.Message.ToString)

                End Try
            Next
        End If
        ' Reached after a full pass and after a cancelled one.
        cnnBDCntSum.Close()
        cnnBDCntSum.Dispose()
    End Sub

    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        cnnBDCntSum.Close()
        Habilitar_filtros(True)
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf e.Error IsNot Nothing Then
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else
            btnCancelar.Visible = False
            PBar1.Visible = False
            ' Builds a DataView LIKE prefix on aCta. Brackets, and any * or % that is not first or
            ' last, are wrapped in [ ] so they match literally, then * is appended. For example
            ' "11" gives (aCta LIKE '11*'), and an empty box gives '*', which matches every
            ' account.
            strFilCta = "(aCta LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtCta.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
            strFiltro = strFilCta
            ' With chkZro checked, accounts whose debit and credit are both zero are left out;
            ' PreparaStr(0) gives '0'.
            If chkZro.Checked Then
                strFilZro = "(aDeb <> " & PreparaStr(0) & " OR aHab <> " & PreparaStr(0) & ")"
                strFiltro = strFiltro & " AND " & strFilZro
            End If
            If datCta.Rows.Count <> 0 Then davCta.RowFilter = strFiltro

            modRep = 34
            modDataView = davCta
            Cursor.Current = Cursors.WaitCursor
            frmImpCatalogo.ShowDialog()
            Cursor.Current = Cursors.Default
            Beep()
        End If

        PBar1.Value = 0

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Bw1.CancelAsync()
    End Sub

    Private Sub chkRes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRes.CheckedChanged
        ' The summary reads its data from the database, so checking it enables printing even
        ' before movements are loaded.
        If chkRes.Checked Then
            tbaPrincipal.Buttons(4).Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the controls whose values feed the filters, together with the toolbar
    ''' and the catalog menu.
    ''' </summary>
    Private Sub Habilitar_filtros(ByVal bolHab As Boolean)
        tbaPrincipal.Enabled = bolHab
        mnuConCatCta.Enabled = bolHab
        txtNombre.Enabled = bolHab
        txtCta.Enabled = bolHab
        dtpFechaIni.Enabled = bolHab
        dtpFechaFin.Enabled = bolHab
        chkPolApe.Enabled = bolHab
    End Sub
End Class
End Namespace
