Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_ConsultaPolPro
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    'Objetos del programa
    Dim cnnBDCnt As New SqlConnection
    Dim dapPol As New SqlDataAdapter
    Dim dasPol As New DataSet
    Dim cmdPol As New SqlCommand
    Dim strPol As String
    Dim davPol As New DataView
    Dim datPol As New DataTable
    'Pantalla de impresión de reportes.
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    'Clases.
    Dim claRegSeg As New claseRegistraSeguridad
    'Campos de trabajo.
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim bLoad As Boolean = True

    Private Sub frmCnt_ConsultaPolPro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Obtiene el logotipo.
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo()
        'Inicializa módulos.
        modPolPro = ""
        ' Clearing the search box fires TextChanged, and bLoad keeps that from filtering before
        ' Exhibe_grid has loaded davPol.
        bLoad = True
        'Inicializa filtros.
        Inicializar_filtros()
        bLoad = False
        'Exhibe grid.
        Exhibe_grid()
        'Asigna tool tips.
        Tool_tips()
        modStrSort = ""
        'Foco en nombre.
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' These indexes follow the order of tbaPrincipal.Buttons, separators included: 2 is
        ' ExhibeTodo, 4 is Insertar and 6 is Imprimir. Reordering the buttons breaks this and
        ' Inactivar_campos.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Only the search filter is cleared; rows are not read again from the database.
            Case 2
                'Exhibe todo.
                Cursor.Current = Cursors.WaitCursor
                'Inicializa filtros.
                Inicializar_filtros()
                'Ejecuta grid.
                Procesa_grid()

                Cursor.Current = Cursors.Default
            Case 4
                ' With no current row the row lookup throws, the catch keeps the window open, and
                ' modPolPro stays as Load left it.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch pError As Exception
                End Try
            Case 6
                ' The report gets the same view, so it prints the rows as currently filtered and
                ' sorted.
                Cursor.Current = Cursors.WaitCursor
                Try
                    'Asigna número de reporte.
                    modRep = 28
                    'Pasa el dataview al módulo.
                    modDataView = davPol
                    'Exhibe pantalla.
                    frmImpCatalogo.ShowDialog()
                    'Crea la actividad.
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de pólizas prototipo."
                    'Registra seguridad.
                    Registra_seguridad()
                Catch pError As Exception
                End Try
                Cursor.Current = Cursors.Default
        End Select

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub grdPolPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPolPro.CurrentCellChanged, grdPolPro.Click
        'Ejecuta click en grid.
        If grdPolPro.CurrentRowIndex <> -1 Then grdPolPro.Select(grdPolPro.CurrentRowIndex)
    End Sub

    Private Sub grdPolPro_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPolPro.DoubleClick
        'Cuando el registro termina la inserción.
        If grdPolPro.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        'Ejecuta proceso.
        Ejecuta_Proceso()

        'Exhibe todo.
        grdPolPro.DataSource = davPol
        lblReg.Text = davPol.Count.ToString

        ' With no matching rows Select(0) is skipped.
        If davPol.Count > 0 Then grdPolPro.Select(0)
    End Sub

    Private Sub Ejecuta_Proceso()
        'Ejecuta los filtros.
        strFilNombre = "(" & "aTit" & " LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"

        strFiltro = ""

        'Concatena los filtros
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        'Exhibe la información
        davPol.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdPolPro.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' The grid index points into davPol, the grid's data source, so it addresses the filtered
        ' and sorted row the user sees.
        modPolPro = davPol.Item(grdPolPro.CurrentRowIndex).Item("aPol").ToString.Trim
        modNomPolPro = davPol.Item(grdPolPro.CurrentRowIndex).Item("aTit").ToString.Trim
        modNomTipPolPro = davPol.Item(grdPolPro.CurrentRowIndex).Item("aTip").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPolPro, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

#Region "Operaciones de base de datos"

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            'Abre la conexión.
            cnnBDCnt.Open()

            strPol = "SELECT * FROM vwProCat "

            dapPol.SelectCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)

            'Crea el objeto DataSet
            dasPol = New DataSet()
            'Obtiene la información
            dapPol.Fill(dasPol, "grdPolPro")


            'Pasa a la tabla local
            datPol = dasPol.Tables("grdPolPro")

            'Aplica filtros.
            If Not dasPol Is Nothing Then
                'Pasa la tabla al DataView del datagrid.
                davPol = New DataView
                davPol = dasPol.Tables("grdPolPro").DefaultView
                'Exhibe la información
                grdPolPro.DataSource = davPol

                If davPol.Count > 0 Then grdPolPro.Select(0)
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPol.Dispose()
            dasPol.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davPol.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        'Remplaza apostrofe por null
        If strValor.Trim = "" Then
            ' Returned unquoted, so the result is not a string literal.
            Return "NULL"
        End If

        ' Quotes are doubled to keep the filter literal valid: d'a becomes 'd''a'.
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function

#End Region

End Class
End Namespace
