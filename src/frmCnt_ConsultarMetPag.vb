Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarMetPag
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim dapMetPag As New SqlDataAdapter
    Dim dasMetPag As New DataSet
    Dim davMetPag As New DataView
    Dim strMetPag As String
    ''' <summary>
    ''' A single report form is reused across prints.
    ''' </summary>
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim strFiltro As String
    ''' <summary>
    ''' Starts True; while it is True, the search boxes do not trigger filtering.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmCnt_ConsultarMetPag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first: the caller reads an empty key as closed without a pick.
        modClaveCat = ""
        ' Clearing the boxes fires TextChanged before davMetPag holds a table, so filtering waits
        ' until Exhibe_grid has bound it; Procesa_grid then filters once and selects row 0.
        bLoad = True
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        Procesa_grid()
        ToolTip1.SetToolTip(grdMetPag, "Doble click o Enter en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Exhibe todo
                ' With bLoad False, each box that changes refilters once by itself before this
                ' explicit call.
                Inicializar_filtros()
                Procesa_grid()
            Case 4 ' Insertar
                Asigna_campos()
            Case 6 ' Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' Uses the same modRep 5 as the other SAT catalogue forms, told apart by mRep
                    ' 3.
                    modRep = 5
                    mRep = 3
                    ' The filtered view is passed with its RowFilter, so the report gets the rows
                    ' shown.
                    modDataView = davMetPag
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo SAT de métodos de pago."
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub Filtros_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged, txtNombre.TextChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub grdMetPag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMetPag.Click, grdMetPag.CurrentCellChanged
        ' Both bounds are checked because CurrentRowIndex can be -1 or outside the filtered rows.
        If grdMetPag.CurrentRowIndex >= 0 And grdMetPag.CurrentRowIndex < davMetPag.Count Then grdMetPag.Select(grdMetPag.CurrentRowIndex)
    End Sub

    Private Sub grdMetPag_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMetPag.DoubleClick
        Asigna_campos()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Enter picks the highlighted row, from the grid or from the search boxes.
        If keyData = Keys.Enter Then
            Asigna_campos()
            ' Enter is consumed here, whether or not a row gets picked.
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Procesa_grid()
        ' Prefix matches, as in the other catalogues: "11" keeps the keys that start with 11.
        strFiltro = "(aCve LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtCve.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        ' Filters the description column aDes. Each [ or ], and any * or % inside the text, is
        ' bracketed so it matches literally; for example, p%q becomes 'p[%]q*'. An empty key box
        ' gives LIKE '*'.
        If txtNombre.Text <> "" Then strFiltro = strFiltro & " AND (aDes LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        davMetPag.RowFilter = strFiltro
        ' Shows the filtered count; with zero rows, none is selected.
        lblReg.Text = davMetPag.Count.ToString
        If davMetPag.Count > 0 Then
            grdMetPag.CurrentRowIndex = 0
            grdMetPag.Select(0)
        End If
    End Sub

    Private Sub Asigna_campos()
        ' Button 4 is Insertar; when it is disabled, the double click, Enter and the button itself
        ' pick nothing.
        If Not tbaPrincipal.Buttons(4).Enabled Then Exit Sub
        If grdMetPag.CurrentRowIndex < 0 Or grdMetPag.CurrentRowIndex >= davMetPag.Count Then Exit Sub
        ' Only modClaveCat carries the trimmed key back, and closing the form ends the pick.
        modClaveCat = davMetPag(grdMetPag.CurrentRowIndex)("aCve").ToString.Trim
        Me.Close()
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strMetPag = "SELECT CntMetPag_Cve AS aCve, CntMetPag_Des AS aDes FROM CntMetPag ORDER BY CntMetPag_Cve"
            dapMetPag.SelectCommand = New SqlCommand(strMetPag, cnnBDCnt)
            ' A fresh DataSet on each load keeps no earlier rows.
            dasMetPag = New DataSet
            dapMetPag.Fill(dasMetPag, "grdMetPag")
            davMetPag = dasMetPag.Tables("grdMetPag").DefaultView
            davMetPag.AllowNew = False
            grdMetPag.DataSource = davMetPag
        Catch ex As Exception
            ' If the load fails, the message is shown and davMetPag keeps its previous view.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter is disposed and the connection closed after every load attempt.
            dapMetPag.Dispose()
            cnnBDCnt.Close()
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        txtCve.Text = ""
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Doubles each apostrophe and quotes the trimmed text, so a'b* becomes 'a''b*'; blank
        ' input gives NULL.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
End Class
End Namespace
