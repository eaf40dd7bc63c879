' Account lookup dialog: on load it reads every row of view vwDot into one DataTable, labels each
' row Compras or Pagos from its aTip code, and shows the rows through the table's default
' DataView. The account and name text boxes and the type combo rebuild that view's RowFilter on
' each change, but only once loading is over, which the bLoad flag marks. Choosing a row by
' double-click or the insert button copies its aCta and aNom into the shared modClaveCnt and
' modNomCta and closes the form. The print button hands the same filtered view to the report form.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing

Namespace TeldeLio
Public Class frmCnt_ConsultarCtasDiot
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim dapCuenta As New SqlDataAdapter
    Dim dasCuenta As New DataSet
    Dim cmdCuenta As New SqlCommand
    Dim strCuenta As String
    Dim davCuenta As New DataView
    Dim datCuenta As New DataTable
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCta As String
    Dim strFilBal As String
    Dim strFilRes As String
    Dim strFilTip As String
    Dim strTip As String
    ''' <summary>
    ''' True while the filter controls are set from code, so their change handlers do not filter a
    ''' view that holds no data yet.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim intI As Int32

    Private Sub frmCnt_ConsultarCtasDiot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Exhibe logo de la empresa
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Cleared first, so it holds a key only when a row is chosen before the form closes.
        modClaveCnt = ""
        bLoad = True

        Inicializar_filtros()

        bLoad = False
        ' Exhibe_grid must run before Carga_Grid, which walks the rows Exhibe_grid fills.
        Exhibe_grid()
        Carga_Grid()

        Tool_tips()

        modStrSort = ""
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Exhibe todo
                Cursor.Current = Cursors.WaitCursor
                ' Here bLoad is False, so each control reset fires its change handler and the grid
                ' may be refiltered several times before the final Procesa_grid.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                ' Insertar
                Try
                    ' With no current row, CurrentRowIndex is -1 and the lookup throws; the empty
                    ' Catch then skips Me.Close, so the dialog stays open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6
                ' Imprimir
                Cursor.Current = Cursors.WaitCursor

                Try
                    ' Report number and the current filtered view go through module variables, so
                    ' the printout holds the same rows as the grid.
                    modRep = 40
                    modDataView = davCuenta
                    frmImpCatalogo.ShowDialog()

                    ' Logging runs only after the report dialog has closed.
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de cuentas. Desde Mayores. "
                    Registra_seguridad()
                Catch ex As Exception
                End Try

                Cursor.Current = Cursors.Default
        End Select

    End Sub

    '********************************************************************************************************************************
    ' Eventos de filtros
    '********************************************************************************************************************************
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub txtCta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub


    Private Sub cmbMay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMay.SelectedIndexChanged
        If bLoad = False Then
            ' Stores the combo index as text ("0", "1" or "2") before refiltering.
            modBalRes = CStr(cmbMay.SelectedIndex)
            Procesa_grid()
        End If
    End Sub

    '********************************************************************************************************************************
    ' Eventos de grid
    '********************************************************************************************************************************
    Private Sub grdCuenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.Click, grdCuenta.CurrentCellChanged
        ' CurrentRowIndex is -1 on an empty grid; otherwise the whole row is highlighted, not just
        ' the clicked cell.
        If grdCuenta.CurrentRowIndex <> -1 Then
            grdCuenta.Select(grdCuenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCuenta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.DoubleClick
        If grdCuenta.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    '********************************************************************************************************************************
    ' Procedimiento para cargar el grid
    '********************************************************************************************************************************
    Private Sub Carga_Grid()
        cnnBDCnt.ConnectionString = modstrcnnBDOpe
        cnnBDCnt.Open()

        ' Bounds come from the view while rows come from the table; at load no RowFilter is set
        ' yet, so both cover the same rows.
        For intI = 0 To davCuenta.Count - 1
            Try

                dr1 = dasCuenta.Tables("grdCuenta").Rows(intI)
                ' A DBNull aTip fails the conversion to String, and the empty Catch leaves that
                ' row's aTipo unchanged. Example: aTip "1" gives Pagos, and "7" falls to Compras.
                strTip = dr1!aTip

                Select Case strTip
                    Case "0"
                        dr1!aTipo = "Compras"
                    Case "1"
                        dr1!aTipo = "Pagos"
                    Case Else
                        dr1!aTipo = "Compras"
                End Select
            Catch ex As Exception
            End Try
        Next

        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
    End Sub

    '********************************************************************************************************************************
    ' Procedimiento de proceso de grid
    '********************************************************************************************************************************
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCuenta.DataSource = davCuenta
        lblReg.Text = davCuenta.Count.ToString

        If davCuenta.Count > 0 Then
            grdCuenta.Select(0)
        End If
    End Sub

    '********************************************************************************************************************************
    ' Procedimiento de proceso
    '********************************************************************************************************************************
    Private Sub Ejecuta_Proceso()
        ' Each part is a prefix match. Example: txtCta "105", empty name and combo index 0 give
        ' "(aCta LIKE '105*') AND (aTip = '0')".
        strFilCta = "(aCta LIKE " & PreparaStr(EscapaLike(txtCta.Text) & "*") & ")"
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr(cmbMay.SelectedIndex.ToString) & ")"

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

        ' Index 2 is the all-types entry that Inicializar_filtros selects; it adds no aTip
        ' condition.
        If cmbMay.SelectedIndex <> 2 Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If

        ' An empty filter shows every row.
        davCuenta.RowFilter = strFiltro
        ' Kept in a module variable for code outside this form.
        modStrFiltro = strFiltro
    End Sub

    '********************************************************************************************************************************
    ' Inactivamos controles dependiendo de la función que se vaya a realizar
    '********************************************************************************************************************************
    Private Sub Inactivar_campos()
        grdCuenta.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    '********************************************************************************************************************************
    ' Asignación de valores de controles
    '********************************************************************************************************************************
    Private Sub Asigna_campos()
        ' CurrentRowIndex counts rows of the filtered and sorted view, and indexing davCuenta uses
        ' that same order, so the row under the cursor is the one returned.
        modClaveCnt = davCuenta(grdCuenta.CurrentRowIndex).Item("aCta").ToString.Trim
        modNomCta = davCuenta(grdCuenta.CurrentRowIndex).Item("aNom").ToString.Trim
    End Sub

    '********************************************************************************************************************************
    ' Tool_tips
    '********************************************************************************************************************************
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCuenta, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    '********************************************************************************************************************************
    ' Exhibición de registros
    '********************************************************************************************************************************
    Private Sub Exhibe_grid()
        Try

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM vwDot "

            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)

            dasCuenta = New DataSet

            ' The table name grdCuenta is what Carga_Grid and the view below read.
            dapCuenta.Fill(dasCuenta, "grdCuenta")
            datCuenta = dasCuenta.Tables("grdCuenta")

            If Not dasCuenta Is Nothing Then
                davCuenta = New DataView
                ' DefaultView is bound to the table, so RowFilter set on it later filters what the
                ' grid shows.
                davCuenta = dasCuenta.Tables("grdCuenta").DefaultView

                grdCuenta.DataSource = davCuenta

                If davCuenta.Count > 0 Then
                    grdCuenta.Select(0)
                End If
            End If
        Catch ex As Exception
            ' On failure the grid keeps whatever view it had, and the label below shows that
            ' view's count.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter fills the table disconnected, so its rows stay readable in datCuenta and
            ' davCuenta after the connection closes here.
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davCuenta.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        txtCta.Text = ""
        txtNombre.Text = ""
        cmbMay.SelectedIndex = 2
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input yields the unquoted word NULL. Otherwise quotes are
        ' doubled before trimming, so l'a becomes 'l''a'.
        If strValor.Trim = "" Then
            Return ("NULL")
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

    ''' <summary>
    ''' Example: "10*2" becomes "10[*]2", and Ejecuta_Proceso then appends "*" to give "10[*]2*"; a
    ''' lone "[" becomes "[[]".
    ''' </summary>
    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function
End Class
End Namespace
