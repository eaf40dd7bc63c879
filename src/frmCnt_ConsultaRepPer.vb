Imports System.Data.SqlClient
Imports System.Drawing.Printing
Namespace TeldeLio
Public Class frmCnt_ConsultaRepPer

#Region " Inicialización de variables "
    Private claExhibeLogo As New claseExhibeLogo   'Objeto para exhibir el logotipo
    Private cnnBDCnt As New SqlConnection       'Conexión con la base de datos
    Private dapRepPer As New SqlDataAdapter    'Adaptador para catálogo de reportes personalizados
    Private dasRepPer As New DataSet            'Conjunto de datos para catálogo de reportes personalizados
    Private cmdRepPer As New SqlCommand                'Comando para accesar los datos
    Private strRepPer As String                 'Cadena para los diferentes SELECTS
    Private davRepPer As New DataView          'Objeto de filtreo para catálogo de reportes personalizados
    Private datRepPer As New DataTable
#End Region

#Region " Variables para impresión "
   Private frmImpCatalogo As New frmCnt_ImpReportes

#End Region

#Region " Variables para alimentar el SpeedGrid "
    Private claRegSeg As New claseRegistraSeguridad
    Private strFiltro As String
    Private strFilNombre As String
#End Region

    Private bLoad As Boolean = True
    Private Sub frmCnt_ConsultaRepPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Exhibe el logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Stays empty if the window closes without a choice.
        modRepPer = ""
        ' Keeps TextChanged from filtering while the text is cleared, before Exhibe_grid has bound
        ' the view.
        bLoad = True
        Inicializar_filtros()
        bLoad = False

        'Llena el grid con los registros de los reportes personalizados
        Exhibe_grid()

        'Inicializa los Tooltips del grid
        Tool_tips()

        'Inicializa la variable Sort del grid
        modStrSort = ""

        'Inicializa el foco
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Indexes count the separators too: 2 is ExhibeTodo, 4 Insertar and 6 Imprimir, in the
        ' order given to Buttons.AddRange, so reordering buttons breaks these cases.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 'Exhibe Todo
                Cursor.Current = Cursors.WaitCursor
                ' Clearing a box that is already empty raises no TextChanged, so the grid is
                ' refreshed explicitly next.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default

            Case 4 ' insertar a documento
                Try
                    ' With no current row the index is -1 and this throws before Me.Close, so the
                    ' window stays open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try

            Case 6 'preview
                Cursor.Current = Cursors.WaitCursor
                Try
                    modRep = 27
                    ' Hands over the same view the grid shows, with its current filter.
                    modDataView = davRepPer
                    frmImpCatalogo.ShowDialog()

                    'Registra seguridad antes de salir
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de reportes personalizados."
                    ' Logged only if the print dialog returns without an exception.
                    Registra_seguridad()

                Catch ex As Exception
                    MessageBox.Show("Error al imprimir: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End Try
                Cursor.Current = Cursors.Default

        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Also on CurrentCellChanged, so keyboard moves highlight the whole row.
    ''' </summary>
    Private Sub grdRepPer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRepPer.Click, grdRepPer.CurrentCellChanged
        If grdRepPer.CurrentRowIndex <> -1 Then
            grdRepPer.Select(grdRepPer.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdRepPer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRepPer.DoubleClick
        'Regresa los campos de la vista
        If grdRepPer.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdRepPer.DataSource = davRepPer
        'mantiene la seleccion del grid en primer renglón
        If davRepPer.Count > 0 Then
            grdRepPer.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        'Obtiene el valor del Filtro
        strFilNombre = "(aTit LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"

        ' Empty text means no filter; otherwise a prefix match, e.g. "O'B" gives (aTit LIKE
        ' 'O''B*').
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        'Filtra y exhibe el grid
        davRepPer.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub

    Private Sub Inactivar_campos()
        grdRepPer.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' Recibe los valores de la vista en el grid
        modRepPer = davRepPer.Item(grdRepPer.CurrentRowIndex).Item("aRep").ToString.Trim
        modNomRepPer = davRepPer.Item(grdRepPer.CurrentRowIndex).Item("aTit").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdRepPer, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            'Abre la conexión con la base de datos
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            'Pobla grid con la información de la tabla
            strRepPer = "SELECT * FROM vwRepCat "

            dapRepPer.SelectCommand = New SqlCommand(strRepPer, cnnBDCnt)

            'Crea objeto dataset
            dasRepPer = New DataSet()

            dapRepPer.Fill(dasRepPer, "grdRepPer")
            datRepPer = dasRepPer.Tables("grdRepPer")

            If Not (dasRepPer Is Nothing) Then
                davRepPer = New DataView()
                ' The grid and the filter share this default view, so RowFilter changes the grid
                ' directly.
                davRepPer = dasRepPer.Tables("grdRepPer").DefaultView
                grdRepPer.DataSource = davRepPer
                If davRepPer.Count > 0 Then
                    grdRepPer.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            dapRepPer.Dispose()
            dasRepPer.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' Set only here, so it counts all loaded rows, not the filtered ones.
        lblReg.Text = davRepPer.Count.ToString
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function

    Private Function PreparaStr(ByVal strValor As String) As String
        'Si el valor = "" regresa el texto "NULL"
        'Si el valor <> "" reemplaza las apostrofes con 2 apostrofes, entre apostrofes, 

        If strValor.Trim = "" Then
            ' Unquoted, so it reads as SQL NULL, not as text.
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

End Class
End Namespace
