Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultaAlmacen
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpe As New SqlConnection
    Dim dapAlm As New SqlDataAdapter
    Dim dasAlm As New DataSet
    Dim davAlm As New DataView
    Dim strAlm As String
    Dim strFiltro As String
    ''' <summary>
    ''' True while Load clears the filters, so that Filtros_Changed does not filter before
    ''' Exhibe_grid has loaded the view.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmCnt_ConsultaAlmacen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first: the caller reads an empty key as closed without a pick.
        modClaveAlm = ""
        bLoad = True
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        Procesa_grid()
        ToolTip1.SetToolTip(grdAlm, "Doble click o Enter en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Exhibe todo
                ' With bLoad false, each cleared box also filters again through Filtros_Changed.
                ' The extra call still refreshes the count and the selection when both boxes were
                ' already empty.
                Inicializar_filtros()
                Procesa_grid()
            Case 4 ' Insertar
                Asigna_campos()
        End Select
    End Sub

    Private Sub Filtros_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged, txtNombre.TextChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub grdAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAlm.Click, grdAlm.CurrentCellChanged
        If grdAlm.CurrentRowIndex >= 0 And grdAlm.CurrentRowIndex < davAlm.Count Then grdAlm.Select(grdAlm.CurrentRowIndex)
    End Sub

    Private Sub grdAlm_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAlm.DoubleClick
        Asigna_campos()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Enter picks the highlighted row, from the grid or from the search boxes.
        If keyData = Keys.Enter Then
            Asigna_campos()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Procesa_grid()
        ' Prefix matches, as in the other catalogues: "11" keeps the keys that start with 11.
        strFiltro = "(aCve LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtCve.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        ' The name filter is added with AND, and only when the name box has text.
        If txtNombre.Text <> "" Then strFiltro = strFiltro & " AND (aNom LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        davAlm.RowFilter = strFiltro
        lblReg.Text = davAlm.Count.ToString
        If davAlm.Count > 0 Then
            ' The first match becomes the current row, so Enter right after typing picks it.
            grdAlm.CurrentRowIndex = 0
            grdAlm.Select(0)
        End If
    End Sub

    Private Sub Asigna_campos()
        ' Picking is refused while the Insert button (index 4) is disabled, whether it comes from
        ' Enter, a double click or the button.
        If Not tbaPrincipal.Buttons(4).Enabled Then Exit Sub
        ' Nothing is picked when there is no current row inside the filtered view.
        If grdAlm.CurrentRowIndex < 0 Or grdAlm.CurrentRowIndex >= davAlm.Count Then Exit Sub
        ' The chosen key goes back through modClaveAlm, and closing the dialog returns control to
        ' the caller.
        modClaveAlm = davAlm(grdAlm.CurrentRowIndex)("aCve").ToString.Trim
        Me.Close()
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm ORDER BY OpeAlm_Clave"
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            dasAlm = New DataSet
            dapAlm.Fill(dasAlm, "grdAlm")
            ' SELECT *: the columns are read by position, as the program's other readers of this table do.
            With dasAlm.Tables("grdAlm")
                ' After renaming, the filters use aCve and aNom, and the pick reads aCve.
                .Columns(0).ColumnName = "aCve"
                .Columns(1).ColumnName = "aNom"
                .Columns(2).ColumnName = "aCta"
            End With
            davAlm = dasAlm.Tables("grdAlm").DefaultView
            davAlm.AllowNew = False
            grdAlm.DataSource = davAlm
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAlm.Dispose()
            cnnBDOpe.Close()
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        txtCve.Text = ""
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Returns the text trimmed, with quotes doubled, as a quoted literal, and blank text as
        ' the word NULL. Procesa_grid always appends "*", so it never gets NULL back.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
End Class
End Namespace
