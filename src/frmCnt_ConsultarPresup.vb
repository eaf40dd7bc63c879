' Lists the catalog accounts that have a nonzero budget for the operating month, lets the user
' narrow them by account prefix, name prefix, cost center and first digit, and returns a
' double-clicked account through modClaveCnt and modNomCta. Load fills davCuenta once from CntCat,
' and every later filter change only rebuilds its RowFilter in Ejecuta_Proceso. The calculate
' button clears the filters and starts Bw1. For each row, Bw1 sums journal debits and credits from
' vwDiaGrl, adds the extra amount from CntCatAdi, and writes the exercised amount, percentage and
' remaining amount back into that row on the UI thread. Printing stays disabled until such a run
' completes, and then it hands the filtered view to the report form.
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_ConsultarPresup

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Serves both the catalog load and the cost center lookup; each use sets the connection
    ''' string, opens it, then closes and disposes it in a Finally block.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    ''' <summary>
    ''' Opened once in Bw1_DoWork and kept open for every per-account journal query in Carga_grdCdx;
    ''' only Bw1_RunWorkerCompleted closes it.
    ''' </summary>
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cnnBDCntAdi As New SqlConnection
    Dim dapCuenta As New SqlDataAdapter
    Dim dasCuenta As New DataSet
    Dim cmdCuenta As New SqlCommand
    Dim strCuenta As String
    ''' <summary>
    ''' The DefaultView of the loaded table; the grid, the count label, the filters, the worker loop
    ''' and the report all read this one view.
    ''' </summary>
    Dim davCuenta As New DataView
    Dim datCuenta As New DataTable
    Dim dapCta As New SqlDataAdapter
    Dim dasCta As New DataSet
    Dim cmdCta As New SqlCommand
    ''' <summary>
    ''' Kept as a field so Asignar_decAsiMes can read the row that Leer_AdiMes positioned.
    ''' </summary>
    Dim darCta As SqlDataReader
    Dim strCta As String
    Dim davCta As New DataView
    Dim datCta As New DataTable
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim dapCec As New SqlDataAdapter
    Dim cmdCec As New SqlCommand
    Dim darCec As SqlDataReader
    Dim dasCec As New DataSet
    Dim strCec As String
    Dim cmdNomCta As New SqlCommand
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim claRegSeg As New claseRegistraSeguridad
    Dim dapCdx As New SqlDataAdapter
    Dim darCdx As SqlDataReader
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    ''' <summary>
    ''' Shared between the worker loop and Escribe_Resultados, which reads it through Invoke.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim intI As Integer
    Dim intMax As Integer
    ''' <summary>
    ''' intCmbAnt and the three Ant strings hold the filter state saved before a calculation run,
    ''' put back when the run ends or is cancelled.
    ''' </summary>
    Dim intCmbAnt As Integer
    Dim intCc As Integer
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCta As String
    Dim strFilBal As String
    Dim strFilRes As String
    Dim strFilMes As String
    Dim strCtaContab As String
    Dim strCtaAnt As String
    Dim strNomAnt As String
    Dim strNomCec As String
    Dim strFilCec As String
    Dim strCecAnt As String
    ''' <summary>
    ''' Working amounts for the account being calculated; each account overwrites them, so between
    ''' runs they hold the last account's values.
    ''' </summary>
    Dim decSalMes As Decimal
    Dim decSalAnu As Decimal
    Dim decCar As Decimal
    Dim decAbo As Decimal
    Dim decPreMes As Decimal
    Dim decPreAnu As Decimal
    Dim decDif As Decimal
    Dim decPor As Decimal
    Dim decAdiMes As Decimal
    Dim decAdiAnu As Decimal
    Dim bolExisteCec As Boolean
    Dim bolExisteCta As Boolean
    ''' <summary>
    ''' While True, the TextChanged and SelectedIndexChanged handlers return at once, so setting up
    ''' the controls before the data is loaded triggers no refilter.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim Respuesta

    Private Sub frmCnt_ConsultarPresup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Inicia clase
        claExhibeLogo.clase_ExhibeLogo()
        'Asigna logo
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Cleared so a caller reading modClaveCnt after the form closes sees an empty key unless a
        ' row was double-clicked.
        modClaveCnt = ""

        bLoad = True
        ' Inicializar_filtros sets cmbMay to index 2 while bLoad is True, so its change handler
        ' does nothing; modBalRes is copied from the combo below instead.
        Inicializar_filtros()
        Exhibe_grid()
        bLoad = False

        'Inicializa fecha de impresion
        dtpFecImp.Text = Today.ToShortDateString
        ' Index 2 keeps only accounts whose first digit is 4 or 5; see Ejecuta_Proceso.
        modBalRes = cmbMay.SelectedIndex
        Procesa_grid()
        Tool_tips()
        modStrSort = ""
        Habilita_Botones()

        lblNomMes.Text = modNomMes

        txtCta.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Buttons are picked by position: 2 resets the filters, 4 prints and 6 runs the
        ' calculation; any other index does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' Resetting also disables button 4 and re-enables button 6, so printing waits for
                ' a new calculation run.
                Inicializar_filtros()
                Procesa_grid()
                Habilita_Botones()
                Cursor.Current = Cursors.Default
            Case 4
                ' strCtaM123 ends up holding the account name for the report header; it stays
                ' empty when no account filter is typed.
                If txtCta.Text = "" Or Len(txtCta.Text.Trim) = 0 Then
                    strCtaM123 = ""
                Else
                    strCtaM123 = ""
                    strCtaContab = txtCta.Text.Trim
                    ' The account length picks the lookup: 4, 9, 14 or 19 characters. Any other
                    ' length runs no lookup, so the header has no account name.
                    Select Case Len(strCtaContab)
                        Case 4
                            strNomCta = "EXEC sp_NomMayor @Cta"
                        Case 9
                            strNomCta = "EXEC sp_NomSub @Cta"
                        Case 14
                            strNomCta = "EXEC sp_NomSubSub @Cta"
                        Case 19
                            strNomCta = "EXEC sp_NomSubSubSub @Cta"
                        Case Else
                            strNomCta = ""
                    End Select
                    Leer_NomCta()
                End If

                ' The header reads "Cta: <account name>", followed by "   Cc: <cost center name>"
                ' when a cost center is typed; with no account name it is just "Cc: <name>", and
                ' with neither it is empty.
                If Len(strCtaM123.Trim) <> 0 Then
                    modCta = "Cta: " & strCtaM123.Trim
                Else
                    modCta = ""
                End If

                If Len(modCta.Trim) = 0 Then
                    If txtCc.Text.Trim <> "" Then
                        modCta = "Cc: " & strNomCec.Trim
                    End If
                Else
                    If txtCc.Text.Trim <> "" Then
                        modCta = modCta & "   Cc: " & strNomCec.Trim
                    End If
                End If

                'Imprime
                Cursor.Current = Cursors.WaitCursor
                modFecImp = dtpFecImp.Value.ToShortDateString

                ' modFecSta is a single space when the chosen print date is today and "f"
                ' otherwise.
                If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                    modFecSta = " "
                Else
                    modFecSta = "f"
                End If

                Try
                    modRep = 36
                    ' davCuenta goes out through modDataView with its current filter, so the
                    ' printed rows match the grid.
                    modDataView = davCuenta
                    frmImpCatalogo.ShowDialog()

                    ' Any exception from the dialog or the security log is swallowed by the empty
                    ' Catch, so a failed print shows no message.
                    strTipo = "R"
                    strActividad = "Reporte: Presupuesto Mensual "
                    Registra_seguridad()

                Catch ex As Exception

                End Try
                Cursor.Current = Cursors.Default

            Case 6

                ' A second click while the worker is still running is ignored.
                If Bw1.IsBusy Then Exit Select
                Cursor.Current = Cursors.WaitCursor

                ' Saved here and restored in Bw1_RunWorkerCompleted.
                intCmbAnt = cmbMay.SelectedIndex
                strCtaAnt = txtCta.Text
                strNomAnt = txtNombre.Text
                strCecAnt = txtCc.Text

                ' Clearing every filter, including the first-digit filter via modBalRes 0, makes
                ' davCuenta show all loaded rows, so intMax and the worker's loop count match the
                ' table rows the loop indexes.
                modBalRes = 0
                txtCta.Text = ""
                txtNombre.Text = ""
                txtCc.Text = ""
                Procesa_grid()
                ' The worker reports the row index as progress, so one bar step is one account.
                intMax = davCuenta.Count
                Parametros_ProgressBar()
                btnCancelar.Visible = True
                Bw1.WorkerReportsProgress = True
                Bw1.WorkerSupportsCancellation = True
                Bw1.RunWorkerAsync()

        End Select

    End Sub

    Private Sub txtCc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc.TextChanged
        'Procesa consulta al salir del control
        If bLoad Then
            Exit Sub
        End If

        ' The lookup runs only once the text reaches MaxLength, so partial keys neither query the
        ' database nor refilter. A known key refilters and moves focus to the account box; an
        ' unknown one beeps, shows an error mark and keeps focus.
        If Len(txtCc.Text) = txtCc.MaxLength Then
            Leer_CenCosto()
            If bolExisteCec Then
                ErrorProv.SetError(txtCc, "")
                Procesa_grid()
                txtCta.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtCc, "No existe el centro de costo")
                txtCc.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc.KeyDown
        ' Enter or Down left-pads a short key with zeros to three characters, e.g. "7" becomes
        ' "007"; that change raises TextChanged, which runs the lookup once the length reaches
        ' MaxLength.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc.Text) <> 0 Then
                txtCc.Text = StrDup(3 - Len(txtCc.Text), "0") + txtCc.Text
            Else
                txtCc.Focus()
            End If
        End If

    End Sub

    Private Sub txtCc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc.KeyPress
        ' Enter, Tab and Escape characters are swallowed, digits and other control characters such
        ' as Backspace pass, and every other key is rejected.
        If e.KeyChar = ChrW(Keys.Enter) Or (e.KeyChar = ChrW(Keys.Tab)) Or (e.KeyChar = ChrW(Keys.Escape)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or (Char.IsControl(e.KeyChar)) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    Private Sub txtCta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        If bLoad Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    Private Sub cmbMay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMay.SelectedIndexChanged
        If bLoad Then
            Exit Sub
        End If
        modBalRes = cmbMay.SelectedIndex
        Procesa_grid()
    End Sub

    Private Sub cmnuConCatCen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConCatCen.Click

        Dim frmConCatCen As New frmCnt_ConsultaCec

        ' The catalog dialog leaves its choice in modClaveCec; an empty value means nothing was
        ' chosen. Setting txtCc.Text raises TextChanged, which validates the key and refilters.
        frmConCatCen.ShowDialog()
        frmConCatCen.Dispose()
        If modClaveCec = "" Then
            txtCc.Focus()
            Exit Sub
        End If
        txtCc.Text = modClaveCec
        txtCta.Focus()
    End Sub

    Private Sub grdCuenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.Click, grdCuenta.CurrentCellChanged
        ' Click and cell change both select the whole current row; -1 means the grid has no
        ' current row.
        If grdCuenta.CurrentRowIndex <> -1 Then
            grdCuenta.Select(grdCuenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCuenta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.DoubleClick
        ' Copies the row's account key and name into modClaveCnt and modNomCta before closing.
        If grdCuenta.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        ' Every filter change and the reset path go through here: rebuild the filter, rebind the
        ' grid, update the count and select the first row if there is one.
        Ejecuta_Proceso()
        grdCuenta.DataSource = davCuenta
        lblReg.Text = davCuenta.Count.ToString
        If grdCuenta.CurrentRowIndex <> -1 Then
            grdCuenta.Select(0)
        End If
        Habilita_Botones()
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The regex wraps [ and ], and any * or % that is not at the start or end of the text, in
        ' brackets so LIKE treats them literally; the trailing * then makes a prefix match. For
        ' example, "51*2" becomes aCta LIKE '51[*]2*', while a leading * stays a wildcard.
        strFilCta = "(aCta LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtCta.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"

        Try
            ' Implicit conversion of the typed key; text that is not numeric throws and intCc
            ' becomes 0.
            intCc = txtCc.Text
        Catch ex As Exception
            intCc = 0
        End Try

        ' aCec is read as a string of flags: the cost center number picks a 1-based position, and
        ' the row passes when that character is "1". For example, key "005" gives
        ' SUBSTRING(aCec,5,1) = '1'.
        strFilCec = "(SUBSTRING(aCec," & intCc & ",1) = " & PreparaStr(CStr(1)) & ")"

        strFilNombre = "(aNom LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"

        ' aRub is the first character of the account key, produced by the query; combo index 1
        ' keeps first digits 1 to 3 and index 2 keeps 4 and 5.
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

        If txtCc.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilCec
            Else
                strFiltro = strFiltro & " AND " & strFilCec
            End If
        End If

        ' Index 0, or any other value, adds no first-digit filter; all filters present are joined
        ' with AND.
        Select Case Val(modBalRes)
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

        davCuenta.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub

    Private Sub Asigna_campos()
        ' The row is taken from the view at the grid's current index, so it follows the grid's
        ' current filter and sort.
        modClaveCnt = davCuenta.Item(grdCuenta.CurrentRowIndex)("aCta").ToString.Trim
        modNomCta = davCuenta.Item(grdCuenta.CurrentRowIndex)("aNom").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdCuenta, "Doble click en registro para insertar" & vbCr & _
         "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        ' The catalog is read only here, at load; later filtering works on this in-memory table.
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' The 19th character of modVecCnt chooses the query: "1" reads the operating month's
            ' budget column through Seleccionar_Mes, and anything else reads CntCat_PreMes. Only
            ' rows with a nonzero budget in that column are loaded. The last four columns start at
            ' zero and are filled by the calculation run.
            If Mid(modVecCnt, 19, 1) = "1" Then
                Seleccionar_Mes()
            Else
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes <> " & PreparaStr(CStr(0))
            End If

            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)

            dasCuenta = New DataSet
            dapCuenta.Fill(dasCuenta, "grdCuenta")

            datCuenta = dasCuenta.Tables("grdCuenta")
            If Not dasCuenta Is Nothing Then
                davCuenta = New DataView
                davCuenta = dasCuenta.Tables("grdCuenta").DefaultView

                grdCuenta.DataSource = davCuenta
                If grdCuenta.CurrentRowIndex <> -1 Then
                    grdCuenta.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davCuenta.Count.ToString
    End Sub

    Private Sub Seleccionar_Mes()
        ' modMesOpe 1 uses CntCat_PreMes, and 2 to 12 use CntCat_PreMes02 to CntCat_PreMes12, both
        ' for the selected column and for the nonzero test. Any other value leaves strCuenta
        ' unchanged.
        Select Case Val(modMesOpe)
            Case 1
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes <> " & PreparaStr(CStr(0))
            Case 2
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes02 AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes02 <> " & PreparaStr(CStr(0))
            Case 3
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes03 AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes03 <> " & PreparaStr(CStr(0))
            Case 4
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes04 AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes04 <> " & PreparaStr(CStr(0))
            Case 5
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes05 AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes05 <> " & PreparaStr(CStr(0))
            Case 6
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes06 AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes06 <> " & PreparaStr(CStr(0))
            Case 7
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes07 AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes07 <> " & PreparaStr(CStr(0))
            Case 8
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes08 AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes08 <> " & PreparaStr(CStr(0))
            Case 9
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes09 AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes09 <> " & PreparaStr(CStr(0))
            Case 10
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes10 AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes10 <> " & PreparaStr(CStr(0))
            Case 11
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes11 AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes11 <> " & PreparaStr(CStr(0))
            Case 12
                strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                            "CntCat_Nombre AS aNom, " & _
                            "LEFT(CntCat_Clave, 1) AS aRub, " & _
                            "CntCat_Cen AS aCec, " & _
                            "CntCat_PreMes12 AS aMes, " & _
                            "CntCat_PreAnu AS aAnu, " & _
                            "0.00 AS aEje, 0.0000 AS aPor, " & _
                            "0.0000 AS aPej, 0.00 AS aAdi " & _
                            "FROM   CntCat " & _
                            "WHERE  CntCat_PreMes12 <> " & PreparaStr(CStr(0))
        End Select
    End Sub

    Private Sub Inicializar_filtros()
        txtCta.Text = ""
        txtNombre.Text = ""
        txtCc.Text = ""
        ' Index 2 keeps accounts whose first digit is 4 or 5.
        cmbMay.SelectedIndex = 2
        strNomCec = ""
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = True
    End Sub

    ''' <summary>
    ''' Quotes a value as a filter literal, doubling single quotes and trimming, e.g. " d'a "
    ''' becomes 'd''a'; blank input returns the bare word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")

    End Function

    ''' <summary>
    ''' Loads the account's journal rows, then sums debits and credits for the operating month only,
    ''' skipping entries whose aCve starts with "PA". The absolute difference is the exercised
    ''' amount, e.g. debits 1500 and credits 200 give 1300. The extra amount is read before the
    ''' percentage step, which needs it.
    ''' </summary>
    Private Sub Calcular_SaldoMes()
        Carga_grdCdx()

        ' Both bounds are the same month, so the range covers one month; the Integer month becomes
        ' a quoted literal such as '5'.
        strFilMes = "(aMes >= " & PreparaStr(CInt(modMesOpe)) & " AND aMes <= " & PreparaStr(CInt(modMesOpe)) & _
                    ") AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("PA")

        Calcular_DecSal()

        Leer_AdiMes()


        decSalMes = System.Math.Abs(decCar - decAbo)

        Calcular_PorEjercerMes()
    End Sub

    Private Sub Calcular_SaldoAnu()
        Carga_grdCdx()

        strFilMes = "(aMes >= " & PreparaStr(1) & " AND aMes <= " & PreparaStr(CInt(modMesOpe)) & ")"

        Calcular_DecSal()

        strFiltro = strFilMes

        decSalAnu = System.Math.Abs(decCar - decAbo)

        Calcular_PorEjercerAnu()
    End Sub

    Private Sub Calcular_DecSal()
        ' SUM over no matching rows yields DBNull, whose conversion to Decimal throws; each catch
        ' turns that into 0.
        strFiltro = strFilMes

        Try
            decCar = datCdx.Compute("SUM(aDeb)", strFiltro)
        Catch ex As Exception
            decCar = 0
        End Try

        Try
            decAbo = datCdx.Compute("SUM(aHab)", strFiltro)
        Catch ex As Exception
            decAbo = 0
        End Try
    End Sub

    Private Sub Calcular_PorEjercerMes()
        ' With budget 1000, extra 200 and exercised 1300, the difference is 1000 + 200 - 1300 =
        ' -100 and the percentage is 1300 / 1200 * 100 ≈ 108.33. A zero budget gives 0 for both, a
        ' negative budget keeps the difference but sets the percentage to 0, and percentages above
        ' 999.9 are capped.
        If decPreMes = 0 Then
            decDif = 0
            decPor = 0
        Else
            decDif = decPreMes + decAdiMes - decSalMes
            If decPreMes > 0 Then
                decPor = (decSalMes / (decPreMes + decAdiMes)) * 100
            Else
                decPor = 0
            End If
            If decPor > 999.9 Then
                decPor = 999.9
            End If
        End If
    End Sub

    Private Sub Calcular_PorEjercerAnu()
        If decPreAnu = 0 Then
            decDif = 0
            decPor = 0
        Else
            decDif = decPreAnu + decAdiAnu - decSalAnu
            If decPreAnu > 0 Then
                decPor = (decSalAnu / (decPreAnu + decAdiAnu)) * 100
            Else
                decPor = 0
            End If
            If decPor > 999.9 Then
                decPor = 999.9
            End If
        End If
    End Sub

    Private Sub Carga_grdCdx()
        ' Runs on the worker thread over cnnBDCntCdx, which Bw1_DoWork has already opened, so it
        ' neither opens nor closes the connection; mTimeOut sets the command timeout.
        Try
            strCdx = "SELECT * " & _
                      "FROM vwDiaGrl " & _
                      " WHERE aCta = @Cta"

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cta", strCtaContab.Trim)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut

            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    Private Sub Habilita_Botones()
        ' Button 4 changes here only when button 6 is disabled, which only a completed calculation
        ' run does; from then on printing follows whether the view has rows.
        If Not tbaPrincipal.Buttons(6).Enabled Then
            If davCuenta.Count > 0 Then
                tbaPrincipal.Buttons(4).Enabled = True
            Else
                tbaPrincipal.Buttons(4).Enabled = False
            End If
        End If
    End Sub

    Private Sub Leer_NomCta()
        ' Runs the lookup chosen by account length in the print handler. Any failure, including
        ' the empty command for an unsupported length, is swallowed and leaves strCtaM123 empty,
        ' and a null scalar also converts to an empty string.
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            cmdNomCta.Parameters.AddWithValue("@Cta", strCtaContab)
            strCtaM123 = Convert.ToString(cmdNomCta.ExecuteScalar)
        Catch ex As Exception
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    Private Sub Leer_CenCosto()
        ' bolExisteCec becomes True only when a row is read, and strNomCec takes that row's second
        ' column, trimmed, for the print header. A failed query shows the message and leaves
        ' bolExisteCec False.
        strNomCec = ""
        Try
            bolExisteCec = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCec = "SELECT * FROM CntCec WHERE CntCec_Clave = @Clave"
            cmdCec = New SqlCommand(strCec, cnnBDCnt)
            cmdCec.Parameters.AddWithValue("@Clave", txtCc.Text.Trim)
            dapCec.SelectCommand = New SqlCommand(strCec, cnnBDCnt)
            darCec = cmdCec.ExecuteReader
            If darCec.HasRows Then
                If darCec.Read Then
                    Try
                        strNomCec = darCec.GetString(1).Trim
                    Catch ex As Exception
                        strCec = ""
                    End Try
                    bolExisteCec = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCec.Dispose()
            dapCec.Dispose()
            If darCec IsNot Nothing Then darCec.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Parametros_ProgressBar()
        ' Maximum is the row count and progress arrives as row indexes, so the bar advances one
        ' step per account.
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    Private Sub Bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork

        ' One connection serves the whole loop; every outcome branch in Bw1_RunWorkerCompleted
        ' closes it.
        cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx.Open()

        For intI = 0 To davCuenta.Count - 1

            ' Cancellation is checked before each row, so a cancel takes effect after the current
            ' account finishes.
            If Bw1.CancellationPending Then
                e.Cancel = True
                Exit For
            Else

                'Reporta Progres
                Bw1.ReportProgress(intI)

                ' Rows are taken from the table by position while the count comes from the view;
                ' the filters were cleared beforehand so both count the same rows.
                dr1 = dasCuenta.Tables("grdCuenta").Rows(intI)

                strCtaContab = dr1("aCta").Trim
                ' aMes holds the budget column chosen at load, so decPreMes is that month's
                ' budget.
                decPreMes = dr1("aMes")
                Calcular_SaldoMes()

                ' Invoke runs the write on the UI thread that owns the bound grid and blocks until
                ' it finishes, so the next iteration cannot overwrite dr1 or the amounts before
                ' they are stored.
                Me.Invoke(New MethodInvoker(AddressOf Escribe_Resultados))

            End If

        Next

    End Sub

    Private Sub Escribe_Resultados()
        dr1("aAdi") = decAdiMes
        dr1("aEje") = decSalMes
        dr1("aPor") = decPor
        dr1("aPej") = decDif
    End Sub

    Private Sub Leer_AdiMes()
        ' Reset first, so an account with no CntCatAdi row adds 0. Unlike the other lookups,
        ' errors are rethrown; inside the worker that ends the run and RunWorkerCompleted takes
        ' its error branch.
        decAdiMes = 0
        Try
            bolExisteCta = False
            cnnBDCntAdi.ConnectionString = modstrcnnBDCnt
            cnnBDCntAdi.Open()
            strCta = "SELECT * FROM CntCatAdi WHERE CntCatAdi_Cta = @Cta"
            cmdCta = New SqlCommand(strCta, cnnBDCntAdi)
            cmdCta.Parameters.AddWithValue("@Cta", strCtaContab.Trim)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCntAdi)
            darCta = cmdCta.ExecuteReader
            If darCta.HasRows Then
                If darCta.Read Then
                    'Obtiene los datos de la tabla
                    Asignar_decAsiMes()
                    bolExisteCta = True
                End If
            End If

        Catch ex As Exception
            Throw
        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            If darCta IsNot Nothing Then darCta.Close()
            cnnBDCntAdi.Close()
            cnnBDCntAdi.Dispose()
        End Try
    End Sub

    Private Sub Asignar_decAsiMes()

        'Asigna monto adicional para el mes y año
        Select Case Val(modMesOpe)
            Case 1
                Try
                    decAdiMes = darCta.GetDecimal(1)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 2
                Try
                    decAdiMes = darCta.GetDecimal(2)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 3
                Try
                    decAdiMes = darCta.GetDecimal(3)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 4
                Try
                    decAdiMes = darCta.GetDecimal(4)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 5
                Try
                    decAdiMes = darCta.GetDecimal(5)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 6
                Try
                    decAdiMes = darCta.GetDecimal(6)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 7
                Try
                    decAdiMes = darCta.GetDecimal(7)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 8
                Try
                    decAdiMes = darCta.GetDecimal(8)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 9
                Try
                    decAdiMes = darCta.GetDecimal(9)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 10
                Try
                    decAdiMes = darCta.GetDecimal(10)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 11
                Try
                    decAdiMes = darCta.GetDecimal(11)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 12
                Try
                    decAdiMes = darCta.GetDecimal(12)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
        End Select

        Try
            decAdiAnu = darCta.GetDecimal(13)
        Catch ex As Exception
            decAdiAnu = 0
        End Try

    End Sub

    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        ' ProgressPercentage carries the row index rather than a percentage, which fits because
        ' the bar's maximum is the row count.
        PBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted

        ' A cancelled run restores the filters and leaves Imprimir as it was.
        If e.Cancelled Then
            ' Only modBalRes needs restoring from the saved index, because the combo itself was
            ' never changed during the run.
            modBalRes = intCmbAnt
            txtCta.Text = strCtaAnt
            txtNombre.Text = strNomAnt
            txtCc.Text = strCecAnt
            Procesa_grid()
            btnCancelar.Visible = False
            PBar1.Visible = False
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf e.Error IsNot Nothing Then
            Cursor.Current = Cursors.Default
            btnCancelar.Visible = False
            PBar1.Visible = False
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else

            'Actualiza datos de la pantalla
            modBalRes = intCmbAnt
            txtCta.Text = strCtaAnt
            txtNombre.Text = strNomAnt
            txtCc.Text = strCecAnt
            Procesa_grid()

            Cursor.Current = Cursors.Default
            ' Only a completed run enables printing and disables recalculation; the reset button
            ' reverses both.
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
            btnCancelar.Visible = False
            PBar1.Visible = False
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
            Beep()
        End If

        PBar1.Value = 0

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' CancelAsync only sets CancellationPending; the loop notices it before its next row.
        Bw1.CancelAsync()
    End Sub
End Class
End Namespace
