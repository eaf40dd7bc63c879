' Loads the account catalog once into an in-memory view, filters it as the user types an account
' key or name prefix or picks a group, and either hands the chosen account back through
' modClaveCnt and modNomCta or prints the filtered view. Load clears the filters while bLoad is
' True, so the change handlers skip filtering before any data exists, and then fills the grid.
' After that, every text or combo change runs Procesa_grid, which rebuilds the view's RowFilter.
' Double-clicking a row or pressing toolbar button 4 copies the current row and closes the form.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Namespace TeldeLio
Public Class frmAnf_ConsultarCatCtas
    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo

    Private cnnBDCnt As New SqlConnection
    Private dapCuenta As New SqlDataAdapter
    Private dasCuenta As New DataSet
    Private cmdCuenta As New SqlCommand
    Private strCuenta As String
    Private davCuenta As New DataView
    Private datCuenta As New DataTable

    Private frmImpCatalogo As New frmCnt_ImpReportes

    Dim claRegSeg As New claseRegistraSeguridad

    Dim strFiltro As String, strFilNombre As String, strFilCta As String, strFilBal As String, strFilRes As String

    ''' <summary>
    ''' Starts True so that handlers fired by Inicializar_filtros during Load return without
    ''' filtering.
    ''' </summary>
    Dim bLoad As Boolean = True

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmAnf_ConsultarCatCtas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Cleared first, so a caller reading modClaveCnt finds it empty if the form closes without
        ' a selection.
        modClaveCnt = ""
        bLoad = True
        Inicializar_filtros()
        ' Set after the filters are cleared because the combo handler was skipped while bLoad was
        ' True; 0 adds no group condition in Ejecuta_Proceso.
        modBalRes = 0
        bLoad = False

        Exhibe_grid()
        Tool_tips()
        modStrSort = ""

        'Inactivar botón ingresar si se ejecuta consulta general de reportes
        If modCatCta = 1 Then
            ' Button 4 is the one whose click copies the current row and closes the form.
            tbaPrincipal.Buttons(4).Enabled = False
        End If

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' bLoad is False here, so each cleared control fires its own handler and refilters
                ' before the final Procesa_grid call.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                ' With no current row, Asigna_campos throws on index -1 and the empty Catch skips
                ' Me.Close, so the form stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6
                Cursor.Current = Cursors.WaitCursor
                If chkDet.Checked = True Then
                    Try
                        ' The print form receives the view through modDataView with its current
                        ' RowFilter and sort, so the report lists only the rows shown in the grid.
                        mRep = 0
                        modRep = 1
                        modDataView = davCuenta
                        frmImpCatalogo.ShowDialog()
                        strTipo = "R"
                        strActividad = "Reporte: Catálogo de cuentas.  Completo. "
                        Registra_seguridad()
                    Catch ex As Exception
                        MessageBox.Show("Error al imprimir: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    Cursor.Current = Cursors.Default
                Else
                    Try
                        modRep = 24
                        modDataView = davCuenta
                        frmImpCatalogo.ShowDialog()
                        strTipo = "R"
                        strActividad = "Reporte: Catálogo de cuentas. Solo catálogo. "
                        Registra_seguridad()
                    Catch ex As Exception
                        MessageBox.Show("Error al imprimir: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Ignores the text resets made while the form is loading.
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub txtCta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub cmbMay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMay.SelectedIndexChanged
        If bLoad = True Then Exit Sub
        ' The combo index is used directly as the group code: 1 adds the balance rubros 1 to 3, 2
        ' adds the result rubros 4 and 5, and any other value adds nothing.
        modBalRes = cmbMay.SelectedIndex
        Procesa_grid()
    End Sub

    Private Sub grdCuenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.Click, grdCuenta.CurrentCellChanged
        ' Seleccionar siempre fila actual cuando se hace un pulsación del mouse, cuando se cambia el valor del
        ' puntero a una celda en el dataGrid.
        If grdCuenta.CurrentRowIndex = -1 Then Exit Sub
        ' Highlights the whole row, so the row that Asigna_campos will read is visible.
        grdCuenta.Select(grdCuenta.CurrentRowIndex)
    End Sub

    Private Sub grdCuenta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.DoubleClick
        'Si no hay informacion a grabar, salir
        If grdCuenta.CurrentRowIndex = -1 Then Exit Sub
        Asigna_campos()
        Me.Close()
    End Sub

#Region " Mis Procedimientos "

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCuenta.DataSource = davCuenta
        If grdCuenta.CurrentRowIndex = -1 Then Exit Sub
        ' After a new filter, the first visible row is selected whenever any row remains.
        grdCuenta.Select(0)
    End Sub

    Private Sub Ejecuta_Proceso()
        ' For example, txtCta "1-02" becomes "(aCve LIKE '1-02*')". Input of only spaces becomes
        ' "(aCve LIKE '*')" because PreparaStr trims the text.
        strFilCta = "(aCve LIKE " & PreparaStr(EscapaLike(txtCta.Text) & "*") & ")"
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        ' aRub is the first character of the account key, produced by LEFT in the query.
        strFilBal = "(aRub = '1' OR aRub = '2' OR aRub = '3')"
        strFilRes = "(aRub = '4' OR aRub = '5')"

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

        ' Val accepts modBalRes whether it holds a number or numeric text.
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
        ' The same filter string is kept in modStrFiltro for use beyond this form.
        modStrFiltro = strFiltro

    End Sub

    Private Sub Inactivar_campos()
        grdCuenta.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' The grid is bound to davCuenta, so the grid's row index addresses the same row in the
        ' view's filtered and sorted order.
        modClaveCnt = davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aCve").ToString.Trim
        modNomCta = davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aNom").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(Me.grdCuenta, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Runs the only query; all later filtering is done in memory on davCuenta's RowFilter.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' The left joins keep accounts that have no matching type or nature, leaving aTip or
            ' aNat empty.
            strCuenta = "SELECT CntCat.CntCat_Clave AS aCve, CntCat.CntCat_Nombre AS aNom, CntTip.CntTip_Nombre AS aTip, " & _
            "CntNat.CntNat_Nombre AS aNat, CntCat.CntCat_Cen AS aVec, LEFT(CntCat.CntCat_Clave, 1) AS aRub, " & _
            "CntCat.CntCat_Contra AS aContra, CntCat.CntCat_CodAgr AS aCodAgr, CntCat.CntCat_Mon AS aMon, CntCat.CntCat_Uuid AS aUuid " & _
            "FROM   CntCat LEFT OUTER JOIN CntTip ON CntCat.CntCat_Tip = CntTip.CntTip_Clave " & _
            "LEFT OUTER JOIN CntNat ON CntCat.CntCat_Nat = CntNat.CntNat_Clave"

            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)

            dasCuenta = New DataSet()
            dapCuenta.Fill(dasCuenta, "grdCuenta")
            datCuenta = dasCuenta.Tables("grdCuenta")

            If Not dasCuenta Is Nothing Then
                davCuenta = New DataView()
                ' The DataView created on the previous line is replaced right away by the table's
                ' DefaultView, which the filters then act on.
                davCuenta = dasCuenta.Tables("grdCuenta").DefaultView
                grdCuenta.DataSource = davCuenta
                If grdCuenta.CurrentRowIndex = -1 Then Exit Sub
                grdCuenta.Select(0)
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The grid keeps using the loaded table through the view after these disposals and
            ' after the connection closes.
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Setting cmbMay to index 0 fires its handler only when the index was different, which also
    ''' resets modBalRes.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtCta.Text = ""
        txtNombre.Text = ""
        cmbMay.SelectedIndex = 0
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' la función recibe el texto a preparar para ser utilizado en el filtro.
        ' si la cadena está vacía o trae solamente espacios regresar 'NULL'.
        ' si la cadena trae 1 comilla simple regresar 2 comillas simples.
        ' regresar el valor de la cadena sin espacios al inicio y al final, encerrado en comillas simples.
        If strValor.Trim = "" Then
            ' Ejecuta_Proceso always appends "*" before calling, so it never reaches this branch.
            Return "NULL"
        End If
        ' For example, O'Brien becomes 'O''Brien', keeping the quote inside the filter literal.
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' For example, "a*b[" becomes "a[*]b[[]", while the wildcard in "*ab" or "ab%" stays active.
    ''' </summary>
    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function

#End Region

End Class
End Namespace
