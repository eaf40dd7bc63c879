' Lets the user pick a sales posting concept: on load it reads all rows of view vwVta (or, when
' modBanCon is 1, only aNum '09' to '14', relabelled as cost-of-sales lines) into davConc and
' binds the grid to it. Typing in txtNombre narrows davConc with a name-prefix RowFilter that is
' also published in modStrFiltro. Double-clicking a row or the Insert button puts that row's aNum
' into modClaveConc and closes the form, while Print passes the same filtered view to the report
' form. Exhibe_grid must run before CargaVistaCV, since the relabelling writes into the rows that
' load put in davConc.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Namespace TeldeLio
Partial Public Class frmCnt_ConsultarConcPolVta

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Variables
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim dapConc As New SqlDataAdapter
    Dim dasConc As New DataSet
    Dim cmdConc As New SqlCommand
    Dim strConc As String
    ''' <summary>
    ''' Shared by the grid, the name filter, the report and the selection, so each of them sees the
    ''' same filtered and sorted rows.
    ''' </summary>
    Dim davConc As New DataView
    Dim datConc As New DataTable
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    ''' <summary>
    ''' Kept True while the filter box is cleared during load, so TextChanged does not filter a view
    ''' that has not been filled yet.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim intI As Integer

    Private Sub frmCnt_ConsultarConcPolVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Exhibe logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveConc = ""
        bLoad = True

        'Carga filtros
        Inicializar_filtros()
        bLoad = False

        Exhibe_grid()
        ' Runs after Exhibe_grid, which picked the query from the same modBanCon value.
        Select Case modBanCon
            Case 0  ' Búsqueda de conceptos de póliza
                Me.Text = "Sistema de Contabilidad - Consultar conceptos de póliza de venta"
            Case 1  ' Búsqueda de conceptos de póliza, son de costo de venta
                CargaVistaCV()
                Me.Text = "Sistema de Contabilidad - Consultar conceptos de costo de venta"
        End Select

        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only button indexes 2, 4 and 6 act; clicks on any other button are ignored.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2   'Exhibir todos los conceptos
                'Carga filtros
                Cursor.Current = Cursors.WaitCursor
                ' Clearing a non-empty box fires TextChanged, which already refilters because
                ' bLoad is False; the next call covers the case where the box was already empty.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4   'Insertar
                Try
                    ' With no current row this throws before Me.Close, so the exception is
                    ' swallowed and the form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch Excpt As Exception
                End Try
            Case 6      'Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    modRep = 30
                    ' The report reads this view, so it prints only the rows that pass the current
                    ' name filter.
                    modDataView = davConc
                    frmImpCatalogo.ShowDialog()
                    ' Registro de seguridad
                    strTipo = "R"
                    strActividad = "Reporte: Conceptos de Póliza de venta."
                    Call Registra_seguridad()
                Catch Excpt As Exception
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then Procesa_grid()
    End Sub

    ''' <summary>
    ''' Also handles CurrentCellChanged, so moving with the keyboard highlights the whole row too.
    ''' </summary>
    Private Sub grdConc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdConc.Click, grdConc.CurrentCellChanged
        If grdConc.CurrentRowIndex <> -1 Then
            grdConc.Select(grdConc.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdConc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdConc.DoubleClick
        If grdConc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        'Ejecuta proceso
        Ejecuta_Proceso()
        'Procesa grid
        grdConc.DataSource = davConc
        ' Counts only the rows that pass RowFilter, not every loaded row.
        lblReg.Text = davConc.Count.ToString
        If grdConc.CurrentRowIndex <> -1 Then
            grdConc.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        ' For input "O'Brien" this gives (aNom LIKE 'O''Brien*'): the apostrophe is doubled and *
        ' makes it a prefix match.
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(Me.txtNombre.Text) & "*") & ")"
        strFiltro = ""

        ' An empty box leaves the filter empty, which shows every row.
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        Me.davConc.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdConc.Enabled = False         'Deshabilita grid
        tbaPrincipal.Buttons(2).Enabled = False        'Alta
        tbaPrincipal.Buttons(4).Enabled = False        'Insertar
    End Sub

    Private Sub Asigna_campos()
        ' The grid is bound to davConc, so the grid row index points at the same row in the view,
        ' whatever sort the user has applied.
        modClaveConc = davConc(grdConc.CurrentRowIndex).Item("aNum").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdConc, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            ' Abre conexión con la BD
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            'Define el nuevo comando cmdConcepto
            Select Case modBanCon
                Case 1
                    ' aNum is compared as quoted text, so the range follows string order.
                    strConc = "SELECT * FROM vwVta WHERE aNum >= " & PreparaStr("09") & " AND  aNum <= " & PreparaStr("14") & " ORDER BY aNum "
                Case Else
                    strConc = "SELECT * FROM vwVta ORDER BY aNum "
            End Select

            'Llena dataemapter y dataset, cierra conexión
            dapConc.SelectCommand = New SqlCommand(strConc, cnnBDCnt)
            'Limpiar dataset con los datos de la cédula seleccionada
            dasConc = New DataSet
            dapConc.Fill(dasConc, "grdConc")
            datConc = dasConc.Tables("grdConc")

            'Asigna datos al grid
            If Not dasConc Is Nothing Then
                'Crea tabla
                davConc = New DataView
                davConc = dasConc.Tables("grdConc").DefaultView
                'Llena grid
                grdConc.DataSource = davConc
                If grdConc.CurrentRowIndex <> -1 Then
                    grdConc.Select(0)
                End If
            End If

        Catch Excpt As Exception
            ' Shows the message and carries on; the label below is still updated with whatever
            ' rows the view holds.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapConc.Dispose()
            dasConc.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davConc.Count.ToString
    End Sub

    'Carga los registros y coloca los costos de venta
    Private Sub CargaVistaCV()
        ' Renames the first six rows in aNum order with fixed cost-of-sales labels; the change
        ' stays in the in-memory table and is never sent to the database.
        For intI = 0 To 5
            grdConc.CurrentRowIndex = intI
            grdConc.UnSelect(intI)

            Select Case intI
                Case 0
                    davConc(grdConc.CurrentRowIndex).Item("aNom") = "Inventario Inicial"
                Case 1
                    davConc(grdConc.CurrentRowIndex).Item("aNom") = "Compras"
                Case 2
                    davConc(grdConc.CurrentRowIndex).Item("aNom") = "Inventario Final"
                Case 3
                    davConc(grdConc.CurrentRowIndex).Item("aNom") = "Costo de Venta"
                Case 4
                    davConc(grdConc.CurrentRowIndex).Item("aNom") = "Facturado"
                Case 5
                    davConc(grdConc.CurrentRowIndex).Item("aNom") = "Costo Facturado"
            End Select
        Next

        If grdConc.CurrentRowIndex <> -1 Then
            grdConc.Select(0)
        End If

    End Sub

    Private Sub Inicializar_filtros()
        Me.txtNombre.Text = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        'Si el valor del string es vacío, regresa NULL
        If strValor.Trim = "" Then
            ' Returned without quotes, so the SQL or filter text gets the NULL keyword instead of
            ' an empty string.
            Return "NULL"
        End If

        'Quita apostrofes del valor del string
        strValor = Replace(strValor, "'", "''")

        'Regresa valor del campo
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Input "a*b" becomes "a[*]b", so the middle asterisk matches literally, while a leading or
    ''' trailing * or % stays a wildcard.
    ''' </summary>
    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function

End Class
End Namespace
