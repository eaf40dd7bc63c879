' Shows the general journal from the database view vwDiaGrl in a grid, filters it in memory and
' totals its debit and credit columns. Exhibe_grid loads the rows once when the form loads. After
' that, each filter change runs Procesa_grid, which rebuilds the RowFilter on the shared DataView
' davCdx in Ejecuta_Proceso, rebinds the grid and recomputes totals in Calcula_total. The bLoad
' flag keeps the change handlers idle until the data is loaded. Printing hands the same filtered
' view to the report form through module variables.
Namespace TeldeLio
Public Class frmCnt_DiarioGrl
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDCnt As SqlClient.SqlConnection = New SqlClient.SqlConnection()
    Private dapCdx As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private dasCdx As DataSet = New DataSet
    Private cmdCdx As SqlClient.SqlCommand = New SqlClient.SqlCommand
    Private strCdx As String
    ''' <summary>
    ''' After loading, this is the table's DefaultView, so RowFilter changes reach both the grid and
    ''' the report that receives it.
    ''' </summary>
    Private davCdx As DataView = New DataView
    Private datCdx As DataTable = New DataTable
    Private frmImpCatalogo As New frmCnt_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilMes As String
    Private strFilOrd As String
    Private strFilPa As String
    Private strFilCta As String
    Private decDeb As Decimal
    Private decHab As Decimal
    Private intReg As Integer
    Private intI As Integer
    ''' <summary>
    ''' While True, the filter controls' change handlers skip Procesa_grid, so setting their initial
    ''' values cannot filter a view that has no data yet.
    ''' </summary>
    Private bLoad As Boolean = True

    Private Sub frmCnt_DiarioGrl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Filters are set before the data is loaded, and bLoad is cleared only afterwards, so the
        ' first real filtering happens in the explicit Procesa_grid call.
        bLoad = True
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        Procesa_grid()
        Tool_tips()
        dtpFecImp.Text = Today.ToShortDateString
        modStrSort = ""
        lblNomMes.Text = modNomMes
        ' The opening-entries checkbox is offered only when the working month is the first,
        ' matching the condition under which Ejecuta_Proceso excludes type PA rows.
        If modMesOpe = "01" Then
            chkPolApe.Visible = True
        Else
            chkPolApe.Visible = False
        End If
        txtNombre.Focus()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2
                'Exhibir todo
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' With bLoad False, clearing a text box that held text raises its TextChanged
                ' handler, which filters again; the explicit call ensures the final filter uses
                ' all reset values.
                Inicializar_filtros()
                Procesa_grid()
                System.Windows.Forms.Cursor.Current = Cursors.Default


            Case 4 'Imprimir
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Try
                    modRep = 9
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    ' modFecSta is a blank when the chosen print date is today and "f" for any
                    ' other date.
                    If dtpFecImp.Value.ToShortDateString = Date.Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If

                    ' The report gets the filtered view itself, so it prints exactly the rows and
                    ' order shown in the grid.
                    modDataView = davCdx
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Diario General. "
                    ' The print is logged only after the report dialog closes. Any exception here
                    ' is shown to the user, and that print is not logged.
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show("Error al imprimir: " & ex.Message, "Error", _
                                       MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                System.Windows.Forms.Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub txtCta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbMes1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes1.SelectedIndexChanged
        If bLoad = False Then
            ' Keeps the start month no later than the end month. For example, with an end month of
            ' 04, choosing 06 puts the start back to 04.
            If Val(cmbMes1.Text) > Val(cmbMes2.Text) Then
                cmbMes1.Text = cmbMes2.Text
            End If
            If Val(cmbMes1.Text) = 1 Then
                chkPolApe.Visible = True
            Else
                chkPolApe.Visible = False
            End If
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbMes2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes2.SelectedIndexChanged
        If bLoad = False Then
            ' Mirrors the start-month rule, pulling the end month up to the start month when it is
            ' chosen earlier.
            If Val(cmbMes2.Text) < Val(cmbMes1.Text) Then
                cmbMes2.Text = cmbMes1.Text
            End If
            Procesa_grid()
        End If
    End Sub

    Private Sub chkPolApe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPolApe.CheckedChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub grdCdx_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.CurrentCellChanged
        If grdCdx.CurrentRowIndex <> -1 Then
            ' Highlights the whole row of the clicked cell.
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Order matters: filter first, then rebind and count, then total, because Calcula_total reads
    ''' the filtered view.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCdx.DataSource = davCdx
        lblReg.Text = davCdx.Count.ToString
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(0)
        End If
        Calcula_total()
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Both LIKE patterns add a trailing wildcard, so the typed text is matched as a prefix.
        strFilNombre = "(aPol LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        ' The months are compared as quoted text, so they match only while both sides keep the
        ' same two-digit form. For example, start 03, end 05 and name P1 give (aMes >= '03' AND
        ' aMes <= '05') AND (aPol LIKE 'P1*').
        strFilMes = "(aMes >= " & PreparaStr(cmbMes1.Text) & " AND aMes <= " & PreparaStr(cmbMes2.Text) & ")"
        strFilPa = "(aTip <> " & PreparaStr("PA") & ")"
        strFilCta = "(aCta LIKE " & PreparaStr(EscapaLike(txtCta.Text) & "*") & ")"
        strFiltro = strFilMes
        If txtNombre.Text <> "" Then
            strFiltro = strFiltro & " AND " & strFilNombre
        End If
        If Val(cmbMes1.Text) = 1 AndAlso chkPolApe.Checked = False Then
            strFiltro = strFiltro & " AND " & strFilPa
        End If
        If txtCta.Text <> "" Then
            strFiltro = strFiltro & " AND " & strFilCta
        End If
        ' If loading failed, datCdx is still the empty table created with the form, so no filter
        ' is applied and the module copy is not updated.
        If datCdx.Rows.Count <> 0 Then
            davCdx.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If
    End Sub

    Private Sub Inactivar_campos()
        grdCdx.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCdx, "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' Rows arrive ordered by date and then by entry number; column clicks in the grid can
            ' re-sort them afterwards.
            strCdx = "SELECT * FROM vwDiaGrl " & " ORDER BY aFec, aPol"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCnt)
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "grdCdx")

            datCdx = dasCdx.Tables("grdCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView()
                grdCdx.DataSource = davCdx
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", _
                               MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' Runs even after a load error, then showing the count of whatever view davCdx holds.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Sums aDeb and aHab over the filtered rows by moving the grid's current row through each
    ''' index, then returns to the first row. With no rows the loop does not run and both labels
    ''' show 0.00. For example, debits of 1000.5 and 234 display as 1,234.50.
    ''' </summary>
    Private Sub Calcula_total()
        decDeb = 0
        decHab = 0
        ' Count is turned into text and converted back to an Integer on assignment.
        intReg = davCdx.Count.ToString
        For intI = 1 To intReg
            grdCdx.CurrentRowIndex = intI - 1
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            decDeb = decDeb + davCdx.Item(grdCdx.CurrentRowIndex)("aDeb")
            decHab = decHab + davCdx.Item(grdCdx.CurrentRowIndex)("aHab")
        Next
        lblDeb.Text = Format(decDeb, "#,##0.00")
        lblHab.Text = Format(decHab, "#,##0.00")
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        txtCta.Text = ""
        ' Both ends of the range start at the working month, so the default view covers a single
        ' month.
        cmbMes1.Text = modMesOpe
        cmbMes2.Text = modMesOpe
    End Sub

    ''' <summary>
    ''' Blank or all-space input becomes NULL. Otherwise single quotes are doubled and the trimmed
    ''' value is quoted, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' For example, a*b becomes a[*]b, and [x becomes [[]x. A leading or trailing * or % is left as
    ''' a wildcard.
    ''' </summary>
    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function
End Class
End Namespace
