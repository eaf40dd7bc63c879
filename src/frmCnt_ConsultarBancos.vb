Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarBancos
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim dapBan As New SqlDataAdapter
    Dim dasBan As New DataSet
    Dim davBan As New DataView
    Dim strBan As String
    ''' <summary>
    ''' One report form is kept for the life of this form and shown again on each print.
    ''' </summary>
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim strFiltro As String
    ''' <summary>
    ''' Starts True; while it is True, edits to the search boxes do not filter.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmCnt_ConsultarBancos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first: the caller reads an empty key as closed without a pick.
        modClaveBan = ""
        ' Clearing the boxes raises TextChanged before any table is loaded, so filtering waits
        ' until Exhibe_grid has bound davBan; Procesa_grid then runs once and selects the first
        ' row.
        bLoad = True
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        Procesa_grid()
        ToolTip1.SetToolTip(grdBan, "Doble click o Enter en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Exhibe todo
                ' This runs with bLoad False, so each box whose text actually changes refilters on
                ' its own before the final Procesa_grid call.
                Inicializar_filtros()
                Procesa_grid()
            Case 4 ' Insertar
                Asigna_campos()
            Case 6 ' Imprimir
                Cursor.Current = Cursors.WaitCursor
                ' Any error while printing or logging is dropped without a message, and the cursor
                ' is still reset afterwards.
                Try
                    modRep = 61
                    ' The view handed over carries the current RowFilter and sort, so it holds the
                    ' same rows the grid shows.
                    modDataView = davBan
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de bancos."
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub Filtros_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged, txtNombre.TextChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub grdBan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBan.Click, grdBan.CurrentCellChanged
        ' Both bounds are checked because filtering can shrink the list below a row index kept
        ' from before.
        If grdBan.CurrentRowIndex >= 0 And grdBan.CurrentRowIndex < davBan.Count Then grdBan.Select(grdBan.CurrentRowIndex)
    End Sub

    Private Sub grdBan_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBan.DoubleClick
        Asigna_campos()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Enter picks the highlighted row, from the grid or from the search boxes.
        If keyData = Keys.Enter Then
            Asigna_campos()
            ' Returning True consumes Enter even when Asigna_campos picks nothing.
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Procesa_grid()
        ' Prefix matches, as in the other catalogues: "11" keeps the keys that start with 11.
        strFiltro = "(aCve LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtCve.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        ' The regex brackets every [ or ], and any * or % that is not at the start or end of the
        ' text, so they match literally; for example, a*b becomes 'a[*]b*'. A leading * stays a
        ' wildcard, and an empty key box gives LIKE '*'.
        If txtNombre.Text <> "" Then strFiltro = strFiltro & " AND (aNom LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        davBan.RowFilter = strFiltro
        ' The count is of the filtered rows; when there are none, no row is selected here.
        lblReg.Text = davBan.Count.ToString
        If davBan.Count > 0 Then
            grdBan.CurrentRowIndex = 0
            grdBan.Select(0)
        End If
    End Sub

    Private Sub Asigna_campos()
        ' Button 4 is the Insertar button; while it is disabled, double click, Enter and the
        ' button itself pick nothing.
        If Not tbaPrincipal.Buttons(4).Enabled Then Exit Sub
        If grdBan.CurrentRowIndex < 0 Or grdBan.CurrentRowIndex >= davBan.Count Then Exit Sub
        ' The trimmed key goes back through modClaveBan, which Load cleared, and closing the form
        ' hands control back to the code that opened it.
        modClaveBan = davBan(grdBan.CurrentRowIndex)("aCve").ToString.Trim
        Me.Close()
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strBan = "SELECT * FROM ChpBan ORDER BY ChpBan_Num"
            dapBan.SelectCommand = New SqlCommand(strBan, cnnBDCnt)
            ' A fresh DataSet on each load, so no rows from an earlier fill are kept.
            dasBan = New DataSet
            dapBan.Fill(dasBan, "grdBan")
            ' SELECT *: the columns are read by position, as the program's other readers of this table do.
            With dasBan.Tables("grdBan")
                .Columns(0).ColumnName = "aCve"
                .Columns(1).ColumnName = "aNom"
                ' Column 2 keeps its table name; a table with fewer than four columns fails here
                ' and goes to the Catch, leaving davBan as it was.
                .Columns(3).ColumnName = "aCta"
            End With
            davBan = dasBan.Tables("grdBan").DefaultView
            davBan.AllowNew = False
            grdBan.DataSource = davBan
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter is disposed after every load, and the connection is closed whether or
            ' not the fill worked.
            dapBan.Dispose()
            cnnBDCnt.Close()
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        txtCve.Text = ""
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Doubles each apostrophe and wraps the trimmed text in quotes for RowFilter; for example,
        ' a'b* becomes 'a''b*'. Blank text yields NULL.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
End Class
End Namespace
