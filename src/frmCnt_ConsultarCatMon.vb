Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarCatMon
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim dapCatMon As New SqlDataAdapter
    Dim dasCatMon As New DataSet
    Dim davCatMon As New DataView
    Dim strCatMon As String
    ''' <summary>
    ''' One report form kept for this form's life and reopened on each print.
    ''' </summary>
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim strFiltro As String
    ''' <summary>
    ''' Starts True; it blocks filtering while the boxes are being cleared.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmCnt_ConsultarCatMon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first: the caller reads an empty key as closed without a pick.
        modClaveCat = ""
        modClaveConc = ""
        ' Clearing the boxes raises TextChanged before davCatMon has a table, so filtering waits
        ' until Exhibe_grid has bound it; Procesa_grid then filters once and selects row 0.
        bLoad = True
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        Procesa_grid()
        ToolTip1.SetToolTip(grdCatMon, "Doble click o Enter en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Exhibe todo
                ' With bLoad False, each box that really changes refilters by itself before this
                ' explicit Procesa_grid.
                Inicializar_filtros()
                Procesa_grid()
            Case 4 ' Insertar
                Asigna_campos()
            Case 6 ' Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' modRep 5 is shared with the other SAT catalogue forms, which set mRep 1 and
                    ' 3 where this one sets 2.
                    modRep = 5
                    mRep = 2
                    ' The view passed keeps its RowFilter, so the filtered rows shown are the ones
                    ' printed.
                    modDataView = davCatMon
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo SAT de monedas."
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub Filtros_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged, txtNombre.TextChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub grdCatMon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCatMon.Click, grdCatMon.CurrentCellChanged
        ' Both bounds are checked because CurrentRowIndex may be -1 or beyond the rows left by the
        ' filter.
        If grdCatMon.CurrentRowIndex >= 0 And grdCatMon.CurrentRowIndex < davCatMon.Count Then grdCatMon.Select(grdCatMon.CurrentRowIndex)
    End Sub

    Private Sub grdCatMon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCatMon.DoubleClick
        Asigna_campos()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Enter picks the highlighted row, from the grid or from the search boxes.
        If keyData = Keys.Enter Then
            Asigna_campos()
            ' Enter is consumed even when nothing is picked.
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Procesa_grid()
        ' Prefix matches, as in the other catalogues: "11" keeps the keys that start with 11.
        strFiltro = "(aCve LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtCve.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        ' The name box here searches the description column aDes. Brackets are put around [ and ],
        ' and around any * or % inside the text, so they match literally; for example, a]b becomes
        ' 'a[]]b*'. An empty key box gives LIKE '*'.
        If txtNombre.Text <> "" Then strFiltro = strFiltro & " AND (aDes LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        davCatMon.RowFilter = strFiltro
        ' The count is of filtered rows; with none, no row is selected.
        lblReg.Text = davCatMon.Count.ToString
        If davCatMon.Count > 0 Then
            grdCatMon.CurrentRowIndex = 0
            grdCatMon.Select(0)
        End If
    End Sub

    Private Sub Asigna_campos()
        ' Button 4 is Insertar; while it is disabled, picking by double click, Enter or the button
        ' does nothing.
        If Not tbaPrincipal.Buttons(4).Enabled Then Exit Sub
        If grdCatMon.CurrentRowIndex < 0 Or grdCatMon.CurrentRowIndex >= davCatMon.Count Then Exit Sub
        ' The key is returned twice, in modClaveCat and modClaveConc, and the trimmed description
        ' in mDes, before the form closes.
        modClaveCat = davCatMon(grdCatMon.CurrentRowIndex)("aCve").ToString.Trim
        modClaveConc = modClaveCat
        mDes = davCatMon(grdCatMon.CurrentRowIndex)("aDes").ToString.Trim
        Me.Close()
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCatMon = "SELECT CntCatMon_Cve AS aCve, CntCatMon_Des AS aDes FROM CntCatMon ORDER BY CntCatMon_Cve"
            dapCatMon.SelectCommand = New SqlCommand(strCatMon, cnnBDCnt)
            ' A fresh DataSet is made on each load, so old rows are not kept.
            dasCatMon = New DataSet
            dapCatMon.Fill(dasCatMon, "grdCatMon")
            davCatMon = dasCatMon.Tables("grdCatMon").DefaultView
            davCatMon.AllowNew = False
            grdCatMon.DataSource = davCatMon
        Catch ex As Exception
            ' On a failure davCatMon stays as it was, and the message is the only sign.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter is disposed and the connection closed after each load, whether it
            ' succeeded or not.
            dapCatMon.Dispose()
            cnnBDCnt.Close()
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        txtCve.Text = ""
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Quotes the trimmed text for RowFilter after doubling apostrophes, so a'b* becomes
        ' 'a''b*'; empty text gives NULL.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
End Class
End Namespace
