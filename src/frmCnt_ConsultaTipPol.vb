' A lookup form for policy types. On load it reads every row of vwTipPol into a DataView bound to
' a grid, then rewrites the numeric codes in aTipSat and aTraSat as letters. Typing in txtNombre
' narrows the view to names starting with the typed text. Double-clicking a row, or pressing the
' Insert button, copies that row's aCve and aNom into module variables and closes the form. Print
' hands the current view to a report form and logs the action. Exhibe_grid must run before
' Cargar_grid, because Cargar_grid walks the view that Exhibe_grid fills.
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultaTipPol
    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDCnt As New SqlConnection
    Private dapTipPol As New SqlDataAdapter
    Private dasTipPol As New DataSet
    Private cmdTipPol As New SqlCommand
    Private strTipPol As String
    Private davTipPol As New DataView
    Private datTipPol As New DataTable

    Private frmImpCatalogo As New frmCnt_ImpReportes

    Private claRegSeg As New claseRegistraSeguridad

    Private strFiltro As String
    Private strFilNombre As String
    Private strTipSat As String
    Private strClaSat As String
    Private intI As Integer
    Private bLoad As Boolean = True

    Private Sub frmCnt_ConsultaTipPol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ModClaveTipPol = ""
        ' bLoad stays True while the filter text is cleared, so txtNombre_TextChanged does not
        ' filter before the view exists.
        bLoad = True
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        Cargar_grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are told apart by their position, so 2, 4 and 6 must match the toolbar's button
        ' order. Any other index does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Exhibe todo
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 ' Insertar
                ' If no row is current, Asigna_campos throws. The empty Catch then skips Me.Close,
                ' so the form stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ErrObj As Exception
                End Try
            Case 6 ' Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' The report form gets the current view, so it prints the rows as they are now
                    ' filtered and sorted.
                    modRep = 3
                    modDataView = davTipPol
                    frmImpCatalogo.ShowDialog()
                    ' The security entry is written only after the report dialog returns without
                    ' an exception.
                    strTipo = "R"
                    strActividad = "Reporte: Tipos de póliza."
                    Registra_seguridad()
                Catch ErrObj As Exception
                    MessageBox.Show("Error al imprimir reporte: " & ErrObj.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then Procesa_grid()
    End Sub

    Private Sub grdTipPol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTipPol.Click, grdTipPol.CurrentCellChanged
        ' Selects the whole current row after a click or a cell move. An index of -1 means no row
        ' is current.
        If grdTipPol.CurrentRowIndex <> -1 Then grdTipPol.Select(grdTipPol.CurrentRowIndex)
    End Sub

    Private Sub grdTipPol_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTipPol.DoubleClick
        If grdTipPol.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdTipPol.DataSource = davTipPol
        If davTipPol.Count > 0 Then grdTipPol.Select(0)
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Brackets, and any * or % that is not the first or last character, are wrapped in
        ' brackets so LIKE treats them as literal characters. A trailing * is then appended to
        ' make a prefix match. For example, "a*b" becomes "(aNom LIKE 'a[*]b*')".
        strFilNombre = "(aNom LIKE " & PreparaStr(System.Text.RegularExpressions.Regex.Replace(txtNombre.Text, "[\[\]]|(?<!^)[*%](?!$)", "[$0]") & "*") & ")"

        strFiltro = ""
        ' With empty text the RowFilter is cleared, so every row shows.
        If txtNombre.Text <> "" Then strFiltro = strFilNombre

        davTipPol.RowFilter = strFiltro
        lblReg.Text = davTipPol.Count.ToString
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdTipPol.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False ' Exhibe Todo
        tbaPrincipal.Buttons(4).Enabled = False ' Insertar
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex is a position in the filtered and sorted view, so the row is read
        ' through davTipPol rather than through the table.
        ModClaveTipPol = davTipPol(grdTipPol.CurrentRowIndex)("aCve").ToString.Trim()
        modNomTipPolPro = davTipPol(grdTipPol.CurrentRowIndex)("aNom").ToString.Trim()
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdTipPol, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            ' The connection is open only while Fill runs. Finally closes and disposes it, and the
            ' rows stay in the DataTable.
            cnnBDCnt.Open()
            strTipPol = "SELECT * " & "FROM vwTipPol "

            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCnt)
            dasTipPol = New DataSet
            dapTipPol.Fill(dasTipPol, "grdTipPol")
            datTipPol = dasTipPol.Tables.Item("grdTipPol")

            If Not dasTipPol Is Nothing Then
                davTipPol = New DataView
                davTipPol = dasTipPol.Tables("grdTipPol").DefaultView
                grdTipPol.DataSource = davTipPol
                If davTipPol.Count > 0 Then grdTipPol.Select(0)
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTipPol.Dispose()
            dasTipPol.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' This runs after Finally, so the count label is set even when loading fails.
        lblReg.Text = davTipPol.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input gives the literal NULL. Otherwise quotes are doubled, so O'Neil becomes
        ' 'O''Neil'.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Private Sub Cargar_grid()
        ' Cambia tipos
        For intI = 0 To davTipPol.Count - 1
            ' The grid's current row is moved to each index in turn, because every read and write
            ' below goes through CurrentRowIndex. UnSelect clears the highlight that the move
            ' leaves.
            grdTipPol.CurrentRowIndex = intI
            grdTipPol.UnSelect(intI)
            Try
                ' A read that throws counts as "2", so the row gets E. Codes 1, 2 and 3 become I,
                ' E and D. Any other value is left unchanged.
                strTipSat = davTipPol(grdTipPol.CurrentRowIndex)("aTipSat").ToString.Trim()
            Catch ex As Exception
                strTipSat = "2"
            End Try
            Select Case strTipSat
                Case "1"
                    davTipPol(grdTipPol.CurrentRowIndex)("aTipSat") = "I"
                Case "2"
                    davTipPol(grdTipPol.CurrentRowIndex)("aTipSat") = "E"
                Case "3"
                    davTipPol(grdTipPol.CurrentRowIndex)("aTipSat") = "D"
            End Select

            Try
                ' A read that throws counts as "3", so the row gets N. Codes 0 to 5 become C, T,
                ' M, N, E and O. Any other value is left unchanged.
                strClaSat = davTipPol(grdTipPol.CurrentRowIndex)("aTraSat").ToString.Trim()
            Catch ex As Exception
                strClaSat = "3"
            End Try
            Select Case strClaSat
                Case "0"
                    davTipPol(grdTipPol.CurrentRowIndex)("aTraSat") = "C"
                Case "1"
                    davTipPol(grdTipPol.CurrentRowIndex)("aTraSat") = "T"
                Case "2"
                    davTipPol(grdTipPol.CurrentRowIndex)("aTraSat") = "M"
                Case "3"
                    davTipPol(grdTipPol.CurrentRowIndex)("aTraSat") = "N"
                Case "4"
                    davTipPol(grdTipPol.CurrentRowIndex)("aTraSat") = "E"
                Case "5"
                    davTipPol(grdTipPol.CurrentRowIndex)("aTraSat") = "O"
            End Select
        Next

        ' After the walk the current row is the last one, so it is moved back to the first row.
        If grdTipPol.CurrentRowIndex <> -1 Then
            grdTipPol.CurrentRowIndex = 0
            grdTipPol.Select(0)
        End If
    End Sub
End Class
End Namespace
