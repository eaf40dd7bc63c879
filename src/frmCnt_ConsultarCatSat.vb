Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarCatSat
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim dapCatSat As New SqlDataAdapter
    Dim dasCatSat As New DataSet
    Dim davCatSat As New DataView
    Dim strCatSat As String
    ''' <summary>
    ''' The same report form instance is shown again on each print.
    ''' </summary>
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim strFiltro As String
    ''' <summary>
    ''' Starts True so that clearing the boxes during Load does not filter.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmCnt_ConsultarCatSat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first: the caller reads an empty key as closed without a pick.
        modClaveCat = ""
        modClaveConc = ""
        ' TextChanged from clearing the boxes would filter before any table is loaded, so it is
        ' held off until Exhibe_grid has bound davCatSat; Procesa_grid then filters once and
        ' selects the first row.
        bLoad = True
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        Procesa_grid()
        ToolTip1.SetToolTip(grdCatSat, "Doble click o Enter en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Exhibe todo
                ' bLoad is already False, so every box that actually changes filters once by
                ' itself before this call.
                Inicializar_filtros()
                Procesa_grid()
            Case 4 ' Insertar
                Asigna_campos()
            Case 6 ' Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' Shares modRep 5 with the other SAT catalogue forms and is told apart by mRep
                    ' 1.
                    modRep = 5
                    mRep = 1
                    ' The report gets the filtered view, with its RowFilter and sort intact.
                    modDataView = davCatSat
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo SAT de códigos agrupadores."
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub Filtros_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged, txtNombre.TextChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub grdCatSat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCatSat.Click, grdCatSat.CurrentCellChanged
        ' CurrentRowIndex can be -1 or past the filtered rows, so both bounds are checked.
        If grdCatSat.CurrentRowIndex >= 0 And grdCatSat.CurrentRowIndex < davCatSat.Count Then grdCatSat.Select(grdCatSat.CurrentRowIndex)
    End Sub

    Private Sub grdCatSat_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCatSat.DoubleClick
        Asigna_campos()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Enter picks the highlighted row, from the grid or from the search boxes.
        If keyData = Keys.Enter Then
            Asigna_campos()
            ' Returning True consumes Enter, even when no row can be picked.
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Procesa_grid()
        ' Prefix matches, as in the other catalogues: "11" keeps the keys that start with 11.
        strFiltro = "(aCve LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtCve.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        ' The description box filters aDes. Literal [ and ], and any * or % inside the text, are
        ' wrapped in brackets; for example, 1*2 becomes '1[*]2*'. A blank key box gives LIKE '*'.
        If txtNombre.Text <> "" Then strFiltro = strFiltro & " AND (aDes LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        davCatSat.RowFilter = strFiltro
        ' Counts the rows left by the filter; when none are left, no row is selected.
        lblReg.Text = davCatSat.Count.ToString
        If davCatSat.Count > 0 Then
            grdCatSat.CurrentRowIndex = 0
            grdCatSat.Select(0)
        End If
    End Sub

    Private Sub Asigna_campos()
        ' Button 4 is Insertar; with it disabled, double click, Enter and the button itself return
        ' nothing.
        If Not tbaPrincipal.Buttons(4).Enabled Then Exit Sub
        If grdCatSat.CurrentRowIndex < 0 Or grdCatSat.CurrentRowIndex >= davCatSat.Count Then Exit Sub
        ' The trimmed key goes into both modClaveCat and modClaveConc, which Load cleared, and
        ' closing the form ends the pick.
        modClaveCat = davCatSat(grdCatSat.CurrentRowIndex)("aCve").ToString.Trim
        modClaveConc = modClaveCat
        Me.Close()
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCatSat = "SELECT CntCatSat_Cve AS aCve, CntCatSat_Des AS aDes, CntCatSat_Sta AS aSta, CntCatSat_Niv AS aNiv FROM CntCatSat ORDER BY CntCatSat_Cve"
            dapCatSat.SelectCommand = New SqlCommand(strCatSat, cnnBDCnt)
            ' A new DataSet on every load drops any rows from before.
            dasCatSat = New DataSet
            dapCatSat.Fill(dasCatSat, "grdCatSat")
            davCatSat = dasCatSat.Tables("grdCatSat").DefaultView
            davCatSat.AllowNew = False
            grdCatSat.DataSource = davCatSat
        Catch ex As Exception
            ' If the load fails, only this message appears and davCatSat is left as it was.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Adapter disposal and connection closing run after every load attempt.
            dapCatSat.Dispose()
            cnnBDCnt.Close()
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        txtCve.Text = ""
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Doubles apostrophes, trims, and quotes the text, so a'b* becomes 'a''b*';
        ' whitespace-only input gives NULL.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
End Class
End Namespace
