Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_CatCtaDesMay
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim dapCuenta As New SqlDataAdapter
    Dim dasCuenta As New DataSet
    Dim davCuenta As New DataView
    Dim strCuenta As String
    Dim strFiltro As String
    ''' <summary>
    ''' True while the filter controls are reset at load, so their change events do not filter
    ''' before davCuenta holds a table.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmCnt_CatCtaDesMay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first: the caller reads an empty key as closed without a pick.
        modClaveCnt = ""
        bLoad = True
        Inicializar_filtros()
        bLoad = False
        ' Loaded once per opening; all later filtering works on this in-memory view only.
        Exhibe_grid()
        Procesa_grid()
        ToolTip1.SetToolTip(grdCuenta, "Doble click o Enter en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Exhibe todo
                Inicializar_filtros()
                ' Each reset control already re-filters through Filtros_Changed; this call covers
                ' the case where none of them changed.
                Procesa_grid()
            Case 4 ' Insertar
                Asigna_campos()
        End Select
    End Sub

    Private Sub Filtros_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged, txtNombre.TextChanged, cmbBalRes.SelectedIndexChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub grdCuenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.Click, grdCuenta.CurrentCellChanged
        If grdCuenta.CurrentRowIndex >= 0 And grdCuenta.CurrentRowIndex < davCuenta.Count Then grdCuenta.Select(grdCuenta.CurrentRowIndex)
    End Sub

    Private Sub grdCuenta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.DoubleClick
        Asigna_campos()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Enter picks the highlighted row, from the grid or from the search boxes.
        If keyData = Keys.Enter Then
            Asigna_campos()
            ' Returning True swallows Enter, so it never reaches the focused text box or grid,
            ' even when no pick is made.
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Procesa_grid()
        ' Prefix matches, as in the other catalogues: "11" keeps the keys that start with 11.
        strFiltro = "(aCve LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtCve.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        If txtNombre.Text <> "" Then strFiltro = strFiltro & " AND (aNom LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"
        Select Case cmbBalRes.SelectedIndex
            Case 1
                ' Index 1 keeps aRub values 1 to 3 and index 2 keeps 4 and 5; index 0 adds no
                ' condition.
                strFiltro = strFiltro & " AND (aRub = '1' OR aRub = '2' OR aRub = '3')"
            Case 2
                strFiltro = strFiltro & " AND (aRub = '4' OR aRub = '5')"
        End Select
        davCuenta.RowFilter = strFiltro
        lblReg.Text = davCuenta.Count.ToString
        If davCuenta.Count > 0 Then
            ' The first match is selected so Enter picks the top row at once.
            grdCuenta.CurrentRowIndex = 0
            grdCuenta.Select(0)
        End If
    End Sub

    Private Sub Asigna_campos()
        ' A disabled Insertar button makes the form list-only, so no key is returned.
        If Not tbaPrincipal.Buttons(4).Enabled Then Exit Sub
        If grdCuenta.CurrentRowIndex < 0 Or grdCuenta.CurrentRowIndex >= davCuenta.Count Then Exit Sub
        ' The pick goes back in modClaveCnt and modNomCta, and closing right after ends the
        ' dialog.
        modClaveCnt = davCuenta(grdCuenta.CurrentRowIndex)("aCve").ToString.Trim
        modNomCta = davCuenta(grdCuenta.CurrentRowIndex)("aNom").ToString.Trim
        Me.Close()
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' Only keys of length 4, 9, 14 or 19 are loaded.
            strCuenta = "SELECT * FROM vwCatCta WHERE LEN(aCve) IN (4, 9, 14, 19) ORDER BY aCve"
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            dasCuenta = New DataSet
            dapCuenta.Fill(dasCuenta, "grdCuenta")
            davCuenta = dasCuenta.Tables("grdCuenta").DefaultView
            davCuenta.AllowNew = False
            grdCuenta.DataSource = davCuenta
        Catch ex As Exception
            ' Err is filled by the caught exception, so its number and description describe this
            ' failure.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCuenta.Dispose()
            cnnBDCnt.Close()
        End Try
    End Sub

    Private Sub Inicializar_filtros()
        txtCve.Text = ""
        txtNombre.Text = ""
        cmbBalRes.SelectedIndex = 0
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the literal NULL. Otherwise quotes are doubled and the result is
        ' trimmed and quoted, so d'a* gives 'd''a*'.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
End Class
End Namespace
