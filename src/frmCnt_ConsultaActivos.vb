Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultaActivos
    Inherits System.Windows.Forms.Form

    ' Set by the caller: the column of vwDepAct listed (aCveLoc or aCveTip) and, when given, the locality of the assets.
    Friend strCol As String = "aCveLoc"
    Friend strLoc As String = ""
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDAct As New SqlConnection
    Dim dapAct As New SqlDataAdapter
    Dim dasAct As New DataSet
    Dim davAct As New DataView
    Dim strAct As String
    ''' <summary>
    ''' True while Load clears the search box, so that TextChanged does not filter a view that has
    ''' not been loaded yet.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmCnt_ConsultaActivos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first: the caller reads an empty key as closed without a pick.
        modClaveCat = ""
        ' The same window lists asset types when the caller sets strCol to aCveTip. Otherwise the
        ' title from the form's design stays.
        If strCol = "aCveTip" Then Me.Text = "Activo fijo - Tipos de activo"
        bLoad = True
        txtCve.Text = ""
        bLoad = False
        ' The grid is loaded before the first filter is applied, and the filter selects the first
        ' row.
        Exhibe_grid()
        Procesa_grid()
        ToolTip1.SetToolTip(grdAct, "Doble click o Enter en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Exhibe todo
                ' Clearing the box fires TextChanged, which filters again and shows every code.
                txtCve.Text = ""
            Case 4 ' Insertar
                Asigna_campos()
        End Select
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub grdAct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAct.Click, grdAct.CurrentCellChanged
        If grdAct.CurrentRowIndex >= 0 And grdAct.CurrentRowIndex < davAct.Count Then grdAct.Select(grdAct.CurrentRowIndex)
    End Sub

    Private Sub grdAct_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAct.DoubleClick
        Asigna_campos()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Enter picks the highlighted row, from the grid or from the search box.
        If keyData = Keys.Enter Then
            Asigna_campos()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Procesa_grid()
        ' Prefix filter on the code, with single quotes doubled so the text stays inside the
        ' literal; for example, "A1" gives aCve LIKE 'A1*'.
        davAct.RowFilter = "aCve LIKE '" & Replace(txtCve.Text.Trim, "'", "''") & "*'"
        lblReg.Text = davAct.Count.ToString
        If davAct.Count > 0 Then
            ' The first match becomes the current row, so Enter pressed right after typing picks
            ' it.
            grdAct.CurrentRowIndex = 0
            grdAct.Select(0)
        End If
    End Sub

    Private Sub Asigna_campos()
        ' Nothing is picked when the current row is outside the filtered view, for example when
        ' the filter leaves no rows.
        If grdAct.CurrentRowIndex < 0 Or grdAct.CurrentRowIndex >= davAct.Count Then Exit Sub
        ' The chosen code goes back through modClaveCat, and closing the dialog returns control to
        ' the caller.
        modClaveCat = davAct(grdAct.CurrentRowIndex)("aCve").ToString.Trim
        Me.Close()
    End Sub

    ' The program has no catalogue of localities or asset types: the codes are those of the fixed assets.
    Private Sub Exhibe_grid()
        Try
            cnnBDAct.ConnectionString = modstrcnnBDAct
            cnnBDAct.Open()
            ' strCol is written into the query text, while the locality is a parameter. An empty
            ' strLoc lists the codes of every locality, and DISTINCT gives one row per code.
            strAct = "SELECT DISTINCT " & strCol & " AS aCve FROM vwDepAct WHERE @Loc = '' OR aCveLoc = @Loc ORDER BY aCve"
            dapAct.SelectCommand = New SqlCommand(strAct, cnnBDAct)
            dapAct.SelectCommand.Parameters.AddWithValue("@Loc", strLoc)
            dasAct = New DataSet
            dapAct.Fill(dasAct, "grdAct")
            davAct = dasAct.Tables("grdAct").DefaultView
            davAct.AllowNew = False
            grdAct.DataSource = davAct
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAct.Dispose()
            cnnBDAct.Close()
        End Try
    End Sub
End Class
End Namespace
