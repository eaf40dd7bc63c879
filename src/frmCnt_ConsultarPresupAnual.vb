' Shows the catalog accounts that have a nonzero annual budget in a grid and lets the user narrow
' them by key prefix, name, cost center and account group. On request it computes each account's
' year-to-date executed amount, additions, percent executed and remaining balance. Filtering works
' only on the in-memory view davCuenta, through a RowFilter string rebuilt on every change. The
' calculation runs on Bw1, which walks the loaded table, queries each account's journal and
' addition rows, and writes the results back into the row on the UI thread. Printing becomes
' available only after a calculation completes successfully.
Imports System.ComponentModel
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_ConsultarPresupAnual
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCntCdx As New SqlClient.SqlConnection
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection
    Dim cnnBDCntAdi As New SqlClient.SqlConnection

    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim dasCuenta As New DataSet
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim strCuenta As String
    Dim davCuenta As New DataView
    Dim datCuenta As New DataTable

    Dim dapCta As New SqlClient.SqlDataAdapter
    Dim dasCta As New DataSet
    Dim cmdCta As New SqlClient.SqlCommand
    Dim darCta As SqlDataReader
    Dim strCta As String
    Dim davCta As New DataView
    Dim datCta As New DataTable

    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad

    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim darCdx As SqlDataReader
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim strCdx As String
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim datCdx As New DataTable

    Dim dapCec As New SqlClient.SqlDataAdapter
    Dim cmdCec As New SqlClient.SqlCommand
    Dim darCec As SqlClient.SqlDataReader
    Dim dasCec As New DataSet
    Dim strCec As String

    Dim cmdNomCta As New SqlClient.SqlCommand
    Dim strNomCta As String
    Dim strCtaM123 As String

    ''' <summary>
    ''' Row the worker is processing; Bw1_DoWork sets it and Escribe_Resultados writes into it
    ''' through Invoke.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim intI As Integer
    Dim intMax As Integer
    ''' <summary>
    ''' Together with strCtaAnt, strNomAnt and strCecAnt, holds the filters in force before Calcular
    ''' cleared them, so RunWorkerCompleted can put them back.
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
    ''' Per-account results of the current calculation step; the worker sets them and
    ''' Escribe_Resultados copies the annual ones into the row, so they must not change between
    ''' those two steps.
    ''' </summary>
    Dim decSalMes, decSalAnu As Decimal
    Dim decCar As Decimal
    Dim decAbo As Decimal
    Dim decPreMes, decPreAnu As Decimal
    Dim decDif As Decimal
    Dim decPor As Decimal
    Dim decAdiMes, decAdiAnu As Decimal

    Dim bolExisteCec As Boolean
    Dim bolExisteCta As Boolean
    ''' <summary>
    ''' Starts True so the text and combo handlers do nothing while Load fills the controls; only
    ''' once it is False do edits rerun the filter.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim Respuesta As Object

    Private Sub frmCnt_ConsultarPresupAnual_Load(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveCnt = ""

        ' bLoad stays True through the filter reset and the data load, so the handlers fired by
        ' those changes don't filter a view that isn't bound yet.
        bLoad = True
        Inicializar_filtros()
        Exhibe_grid()
        bLoad = False

        ' Inicializar_filtros chose index 2, so the grid starts limited to keys beginning with 4
        ' or 5 once Procesa_grid runs.
        modBalRes = cmbMay.SelectedIndex

        dtpFecImp.Text = Today.ToShortDateString
        Procesa_grid()
        Tool_tips()
        modStrSort = ""
        Habilita_Botones()
        lblNomMes.Text = modNomMes

    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 '   Exhibe Todo
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Habilita_Botones()
                Cursor.Current = Cursors.Default

            Case 4 '   Imprimir
                ' The account name for the report header comes from a stored procedure chosen by
                ' key length (4, 9, 14 or 19 characters). Any other length leaves strNomCta empty,
                ' the lookup's error is swallowed, and no account appears in the header.
                If txtCta.Text = "" Or Len(txtCta.Text.Trim) = 0 Then
                    strCtaM123 = ""
                Else
                    strCtaM123 = ""
                    strCtaContab = txtCta.Text.Trim
                    Select Case Len(strCtaContab)
                        Case 4
                            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
                        Case 9
                            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
                        Case 14
                            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
                        Case 19
                            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
                        Case Else
                            strNomCta = ""
                    End Select
                    Leer_NomCta()
                End If

                If Len(strCtaM123.Trim) <> 0 Then
                    modCta = "Cta: " & strCtaM123.Trim
                Else
                    modCta = ""
                End If

                ' Header text combines both parts, e.g. an account plus a cost center gives "Cta:
                ' <name>   Cc: <name>"; strNomCec is the name Leer_CenCosto found when the center
                ' was typed.
                If Len(modCta.Trim) = 0 Then
                    If txtCc.Text.Trim <> "" Then
                        modCta = "Cc: " & strNomCec.Trim
                    End If
                Else
                    If txtCc.Text.Trim <> "" Then
                        modCta = modCta & "   Cc: " & strNomCec.Trim
                    End If
                End If

                Cursor.Current = Cursors.WaitCursor
                modFecImp = dtpFecImp.Value.ToShortDateString
                ' modFecSta is a single blank when the chosen print date is today and "f"
                ' otherwise.
                If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                    modFecSta = " "
                Else
                    modFecSta = "f"
                End If
                Try
                    modRep = 37
                    ' The report receives the view itself, so it prints the rows and computed
                    ' columns under the filters now in force.
                    modDataView = davCuenta
                    frmImpCatalogo.ShowDialog()

                    strTipo = "R"
                    strActividad = "Reporte: Presupuesto Anual"
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                Cursor.Current = Cursors.Default

            Case 6 '   Calcular
                ' A second click while the worker runs is ignored.
                If Bw1.IsBusy Then Exit Select
                Cursor.Current = Cursors.WaitCursor
                intCmbAnt = cmbMay.SelectedIndex
                strCtaAnt = txtCta.Text
                strNomAnt = txtNombre.Text
                strCecAnt = txtCc.Text
                ' Clearing every box and setting the group to 0 leaves davCuenta unfiltered, so
                ' its count equals the table's row count. Bw1_DoWork relies on this, because it
                ' indexes the table's rows by the view's count.
                modBalRes = 0
                txtCta.Text = ""
                txtNombre.Text = ""
                txtCc.Text = ""

                Procesa_grid()
                ' The bar runs from 0 to the row count, and each reported row index moves it one
                ' step.
                intMax = davCuenta.Count
                Parametros_ProgressBar()
                btnCancelar.Visible = True

                ' While the worker reads the view and fills its rows, the grid is unbound and the
                ' filters and toolbar are locked; Bw1_RunWorkerCompleted releases them.
                grdCuenta.DataSource = Nothing
                tbaPrincipal.Enabled = False
                txtCta.Enabled = False
                txtNombre.Enabled = False
                txtCc.Enabled = False
                cmbMay.Enabled = False
                Bw1.WorkerReportsProgress = True
                Bw1.WorkerSupportsCancellation = True
                Bw1.RunWorkerAsync()

        End Select

    End Sub
    Private Sub txtCc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc.TextChanged
        If Not bLoad Then
            ' The lookup fires only once the key reaches full length, which the zero padding in
            ' txtCc_KeyDown or the cost-center dialog brings about. An unknown key keeps the focus
            ' here with an error mark.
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
        End If
    End Sub
    Private Sub txtCc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc.Text) <> 0 Then
                ' Left-pads with zeros to three characters, e.g. "7" becomes "007". At full
                ' length, that change fires the lookup in TextChanged.
                txtCc.Text = StrDup(3 - Len(txtCc.Text), "0") & txtCc.Text
            Else
                txtCc.Focus()
            End If
        End If
    End Sub
    Private Sub txtCc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc.KeyPress
        ' Enter, Tab and Escape are swallowed, digits and other control keys such as Backspace
        ' pass, and every other character is dropped.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then e.Handled = True : Exit Sub
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then Exit Sub
        e.Handled = True
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then Procesa_grid()
    End Sub
    Private Sub txtCta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        If Not bLoad Then Procesa_grid()
    End Sub
    Private Sub cmbMay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMay.SelectedIndexChanged
        If Not bLoad Then
            modBalRes = cmbMay.SelectedIndex
            Procesa_grid()
        End If
    End Sub
    Private Sub cmnuConCatCen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConCatCen.Click
        Dim frmConsultaCec As New frmCnt_ConsultaCec
        frmConsultaCec.ShowDialog()
        frmConsultaCec.Dispose()
        ' An empty modClaveCec after the dialog means nothing was chosen. A chosen key goes into
        ' txtCc, whose TextChanged handler then validates it.
        If modClaveCec = "" Then
            txtCc.Focus()
        Else
            txtCc.Text = modClaveCec
            txtCta.Focus()
        End If
    End Sub
    Private Sub grdCuenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.Click, grdCuenta.CurrentCellChanged
        ' Handles both clicks and cell moves, so the whole current row stays highlighted.
        If grdCuenta.CurrentRowIndex <> -1 Then grdCuenta.Select(grdCuenta.CurrentRowIndex)
    End Sub
    Private Sub grdCuenta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.DoubleClick
        ' With no current row nothing happens; otherwise the row's values are handed back through
        ' module fields and the form closes.
        If grdCuenta.CurrentRowIndex = -1 Then Exit Sub
        Asigna_campos()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every filter change ends here: rebuild the RowFilter, rebind, refresh the count label,
    ''' select the first row and update the print button.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        ' Bound anew: Mono's DataGrid keeps the rows it had before the filter otherwise.
        grdCuenta.DataSource = Nothing : grdCuenta.DataSource = davCuenta
        lblReg.Text = davCuenta.Count.ToString
        If davCuenta.Count > 0 Then grdCuenta.Select(0)
        Habilita_Botones()
    End Sub
    Private Sub Ejecuta_Proceso()
        ' The regex brackets every "[" and "]" and any "*" or "%" that is neither first nor last,
        ' so they match literally; then "*" is appended for a prefix match. For example, "51*2"
        ' becomes "51[*]2*", while a leading "*" still acts as a wildcard.
        strFilCta = "(aCta LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtCta.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        Try
            ' Empty or non-numeric text fails the implicit conversion and yields 0.
            intCc = txtCc.Text
        Catch ex As Exception
            intCc = 0
        End Try
        ' An account passes when the character of aCec at the cost center's position is "1"; e.g.
        ' center "005" tests SUBSTRING(aCec,5,1) = '1'.
        strFilCec = "(SUBSTRING(aCec," & intCc & ",1) = " & PreparaStr(1) & ")"
        strFilNombre = "(aNom LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        strFilBal = "(aRub = '1' OR aRub = '2' OR aRub = '3')"
        strFilRes = "(aRub = '4' OR aRub = '5')"

        ' Each non-empty criterion is joined with AND. With every box empty and modBalRes 0 the
        ' filter is empty and all rows show.
        strFiltro = ""
        If Not txtCta.Text = "" Then strFiltro = strFilCta
        If Not txtNombre.Text = "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        If Not txtCc.Text = "" Then
            If strFiltro = "" Then
                strFiltro = strFilCec
            Else
                strFiltro = strFiltro & " AND " & strFilCec
            End If
        End If
        ' modBalRes 1 keeps keys starting with 1, 2 or 3, and 2 keeps those starting with 4 or 5;
        ' any other value adds no group condition.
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
        ' The final filter is also published in modStrFiltro.
        modStrFiltro = strFiltro
    End Sub
    Private Sub Asigna_campos()
        modClaveCnt = davCuenta(grdCuenta.CurrentRowIndex).Item("aCve").ToString.Trim
        modNomCta = davCuenta(grdCuenta.CurrentRowIndex).Item("aNom").ToString.Trim
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCuenta, "Doble click en registro para insertar" & Chr(13) & _
            "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' Loads only accounts with a nonzero annual budget. aRub is the key's first character,
            ' used by the group filter, and aEje, aPor, aPej and aAdi start at zero until Bw1
            ' writes each row's results.
            strCuenta = "SELECT CntCat_Clave AS aCta, " & _
                        "CntCat_Nombre AS aNom, " & _
                        "LEFT(CntCat_Clave, 1) AS aRub, " & _
                        "CntCat_Cen AS aCec, " & _
                        "CntCat_PreMes AS aMes, " & _
                        "CntCat_PreAnu AS aAnu, " & _
                        "0.00 AS aEje, " & _
                        "0.0000 AS aPor, " & _
                        "0.0000 AS aPej, " & _
                        "0.00 AS aAdi " & _
                        "FROM   CntCat " & _
                        "WHERE  CntCat_PreAnu <> " & PreparaStr(0)

            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dasCuenta = New DataSet
            dapCuenta.Fill(dasCuenta, "grdCuenta")
            datCuenta = dasCuenta.Tables("grdCuenta")

            If Not dasCuenta Is Nothing Then
                davCuenta = New DataView
                ' The grid binds to the table's DefaultView, so filters set on davCuenta and
                ' values written into the table's rows show in the grid directly.
                davCuenta = dasCuenta.Tables("grdCuenta").DefaultView
                grdCuenta.DataSource = davCuenta
                If grdCuenta.CurrentRowIndex <> -1 Then grdCuenta.Select(0)
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblNomMes.Text = davCuenta.Count.ToString

    End Sub
    ''' <summary>
    ''' Clearing the boxes and setting the combo fire their change handlers, which refilter unless
    ''' bLoad is set. It also returns the toolbar to its state before a calculation: print off,
    ''' calculate on.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtCta.Text = ""
        txtNombre.Text = ""
        txtCc.Text = ""
        cmbMay.SelectedIndex = 2
        strNomCec = ""
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = True
    End Sub
    ''' <summary>
    ''' Builds a SQL or filter literal: blank or whitespace input becomes NULL; otherwise single
    ''' quotes are doubled and the trimmed value is quoted, e.g. a'b gives 'a''b'. Numbers arrive as
    ''' their text, so 0 gives '0', not NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Month-only balance: sums debits and credits of the journal rows whose aMes equals the
    ''' operating month, then works out the monthly percent and difference.
    ''' </summary>
    Private Sub Calcular_SaldoMes()
        Carga_grdCdx()
        strFilMes = "(aMes >= " & PreparaStr(CInt(modMesOpe)) & " AND aMes <= " & PreparaStr(CInt(modMesOpe)) & ")"
        Calcular_DecSal()

        decSalMes = Math.Abs(decCar - decAbo)
        Calcular_PorEjercerMes()
    End Sub
    Private Sub Calcular_SaldoAnu()
        Carga_grdCdx()
        ' Year to date runs from month 1 through the operating month and leaves out rows whose
        ' aCve starts with "PA".
        strFilMes = "(aMes >= " & PreparaStr(1) & " AND aMes <= " & PreparaStr(CInt(modMesOpe)) & ") AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("PA")
        Calcular_DecSal()

        strFiltro = strFilMes
        Leer_AdiMes()
        ' The executed amount is the absolute gap between debits and credits, e.g. 1,500 debits
        ' and 300 credits give 1,200.
        decSalAnu = Math.Abs(decCar - decAbo)
        Calcular_PorEjercerAnu()
    End Sub
    ''' <summary>
    ''' SUM over no matching rows yields DBNull, which can't become a Decimal; the catch turns that,
    ''' or any other failure, into 0.
    ''' </summary>
    Private Sub Calcular_DecSal()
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
        ' Same rule as the annual version, applied to the month's budget, additions and balance.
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
            If decPor > 999.9 Then decPor = 999.9D
        End If
    End Sub
    Private Sub Calcular_PorEjercerAnu()
        If decPreAnu = 0 Then
            decDif = 0
            decPor = 0
        Else
            ' Remaining = budget + additions - executed, and percent = executed / (budget +
            ' additions) * 100. For example, budget 1,000, additions 200 and executed 900 give 300
            ' remaining and 75 percent. A zero budget gives 0 for both, a negative budget keeps
            ' the difference but sets the percent to 0, and the percent is capped at 999.9.
            decDif = decPreAnu + decAdiAnu - decSalAnu
            If decPreAnu > 0 Then
                decPor = (decSalAnu / (decPreAnu + decAdiAnu)) * 100
            Else
                decPor = 0
            End If
            If decPor > 999.9 Then decPor = 999.9D
        End If
    End Sub
    Private Sub Carga_grdCdx()
        Try
            ' Fetches every journal row of the account in strCtaContab on the connection
            ' Bw1_DoWork opened for the whole loop. An adapter given an open connection leaves it
            ' open.
            strCdx = "SELECT * FROM vwDiaGrl " & _
                " WHERE aCta = " & PreparaStr(strCtaContab)

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCntCdx)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub
    Private Sub Habilita_Botones()
        ' Until a calculation has finished, button 6 stays enabled and the print button is left as
        ' it is; after that, print follows whether the view has any rows.
        If tbaPrincipal.Buttons(6).Enabled = False Then
            If davCuenta.Count > 0 Then
                tbaPrincipal.Buttons(4).Enabled = True
            Else
                tbaPrincipal.Buttons(4).Enabled = False
            End If
        End If
    End Sub
    Private Sub Leer_NomCta()
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()

            cmdNomCta = New SqlClient.SqlCommand(strNomCta, cnnBDCntNomCta)
            ' Convert.ToString turns a null or DBNull result into an empty string, which the print
            ' code treats as no account.
            strCtaM123 = Convert.ToString(cmdNomCta.ExecuteScalar)

        Catch ex As Exception
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub
    Private Sub Leer_CenCosto()
        ' Cleared first, so a failed or empty lookup leaves no stale name for the report header.
        strNomCec = ""
        Try
            bolExisteCec = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCec = "SELECT * FROM CntCec WHERE CntCec_Clave = " & PreparaStr(txtCc.Text)

            cmdCec = New SqlClient.SqlCommand(strCec, cnnBDCnt)
            dapCec.SelectCommand = New SqlClient.SqlCommand(strCec, cnnBDCnt)
            darCec = cmdCec.ExecuteReader
            ' Only the first matching row counts. The name is its second column, and a row whose
            ' name can't be read still marks the center as existing.
            If darCec.HasRows = True Then
                If darCec.Read = True Then
                    Try
                        strNomCec = darCec.GetString(1).Trim
                    Catch ex As Exception
                        strCec = ""
                    End Try
                    bolExisteCec = True
                End If
            End If

        Catch ex As System.Exception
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
        PBar1.Visible = True
        PBar1.Minimum = 0
        ' intMax is the row count taken just before the calculation starts.
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Runs off the UI thread. One connection is opened for the whole loop and closed in
    ''' Bw1_RunWorkerCompleted, and a cancel request is checked before each account.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx.Open()
        For intI = 0 To davCuenta.Count - 1
            If Bw1.CancellationPending Then
                e.Cancel = True
                Exit Sub
            End If
            ' The row index serves as the progress value, matching the bar's range of 0 to the row
            ' count.
            Bw1.ReportProgress(intI)

            ' Reads the table row by position, which lines up with the view only because Calcular
            ' cleared every filter first.
            dr1 = dasCuenta.Tables("grdCuenta").Rows(intI)
            strCtaContab = dr1.Item("aCta")

            decPreAnu = dr1.Item("aAnu")
            Calcular_SaldoAnu()

            ' Invoke waits until the UI thread has written the row, so the next iteration can't
            ' overwrite dr1 and the decimals before they are stored.
            Me.Invoke(New MethodInvoker(AddressOf Escribe_Resultados))
        Next

    End Sub
    Private Sub Escribe_Resultados()
        dr1.Item("aAdi") = decAdiAnu
        dr1.Item("aEje") = decSalAnu
        dr1.Item("aPor") = decPor
        dr1.Item("aPej") = decDif
    End Sub
    ''' <summary>
    ''' Both additions reset to 0, so an account with no CntCatAdi row gets none. Any failure is
    ''' rethrown, which ends the worker and reaches RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub Leer_AdiMes()
        decAdiMes = 0
        decAdiAnu = 0
        Try
            bolExisteCta = False
            cnnBDCntAdi.ConnectionString = modstrcnnBDCnt
            cnnBDCntAdi.Open()
            strCta = "SELECT * FROM CntCatAdi WHERE CntCatAdi_Cta = " & PreparaStr(strCtaContab)

            cmdCta = New SqlClient.SqlCommand(strCta, cnnBDCntAdi)
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCntAdi)
            darCta = cmdCta.ExecuteReader
            If darCta.HasRows = True Then
                If darCta.Read = True Then
                    Asignar_decAsiMes()
                    bolExisteCta = True
                End If
            End If

        Catch ex As System.Exception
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
        ' The column index equals the operating month, e.g. month 3 reads column 3, and column 13
        ' holds the annual addition. A NULL or non-decimal column gives 0.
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
        ' ProgressPercentage carries the row index sent by DoWork, not a percentage.
        PBar1.Value = e.ProgressPercentage
    End Sub
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        ' Cancel and success both restore the filters the user had before Calcular and refilter.
        ' Only success turns printing on and calculating off.
        If e.Cancelled Then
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
        ElseIf Not e.Error Is Nothing Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else
            modBalRes = intCmbAnt
            txtCta.Text = strCtaAnt
            txtNombre.Text = strNomAnt
            txtCc.Text = strCecAnt
            Procesa_grid()
            Cursor.Current = Cursors.Default
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
            btnCancelar.Visible = False
            PBar1.Visible = False
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
            Beep()
        End If
        ' This runs after every outcome, so the next calculation starts the bar at 0, and the grid,
        ' filters and toolbar locked by Calcular are released.
        PBar1.Value = 0
        grdCuenta.DataSource = davCuenta
        tbaPrincipal.Enabled = True
        txtCta.Enabled = True
        txtNombre.Enabled = True
        txtCc.Enabled = True
        cmbMay.Enabled = True
    End Sub
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Only requests a stop; DoWork notices it before the next account, and RunWorkerCompleted
        ' does the cleanup.
        Bw1.CancelAsync()
    End Sub

End Class
End Namespace
