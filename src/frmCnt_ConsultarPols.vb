' Shows the accounting entries of the operating month in a grid and lets the user narrow them by a
' date range inside that month and by a prefix of the aPol column. On load, Inicializar_filtros
' fixes the date pickers to the month's first and last day, and Exhibe_grid fills a DataTable
' whose DefaultView davCdx is bound to the grid. Procesa_grid then applies the filter and totals
' the aDeb and aHab columns of the visible rows. Filtering acts on the in-memory view, so the
' database is queried only at load, and the filtered view is passed through module variables to
' the report form for printing.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_ConsultarPols
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo()
    Dim cnnBDCnt As New SqlConnection
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    ''' <summary>
    ''' View bound to the grid; its RowFilter holds the active filter, and the same view is handed
    ''' to the report.
    ''' </summary>
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad

    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilMes As String
    Dim strFilOrd As String
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim intReg As Integer
    Dim intI As Integer
    Dim intAno As Integer
    Dim intJ As Integer
    Dim intMax As Integer
    Dim strFilFecha As String
    Dim strFechaIni As String
    Dim strFechaFin As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strRfc As String
    ''' <summary>
    ''' While True, the text and date change handlers skip refreshing, so filling the controls does
    ''' not filter a view that is not loaded yet.
    ''' </summary>
    Dim bLoad As Boolean = True

    Dim Respuesta
    Dim strTipSat As String
    Dim strNumPol As String
    Dim strConcepto As String
    Dim strNumCta As String
    Dim strTipPol As String
    Dim strRef As String
    Dim strBanOri As String
    Dim strCtaBanOri As String
    Dim strNomBenef As String
    Dim strRfcBenef As String
    Dim strCtaDes As String
    Dim strBanDes As String
    Dim strUuid As String
    Dim strTraSat As String

    Dim datFecPol As Date
    Dim decDebe As Decimal
    Dim decHaber As Decimal

    Dim strArch As String
    Dim strLinea As String
    ''' <summary>
    ''' Takes the drive of the current directory, e.g. "C:\Apps" gives "C:\SierraDocs\Contabilidad".
    ''' </summary>
    Dim strPath As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Contabilidad"

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub frmCnt_ConsultarPols_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        'Exhibe logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Inicializar_filtros changes txtNombre and both pickers, which would otherwise fire
        ' Procesa_grid before Exhibe_grid has loaded any rows.
        bLoad = True
        'Inicializa campos
        Inicializar_filtros()

        bLoad = False
        'Exhibe el datagrid
        Exhibe_grid()
        ' Exhibe_grid binds the unfiltered view; Procesa_grid applies the default date filter and
        ' computes the totals.
        Procesa_grid()
        'Inicializa tooltips
        Tool_tips()
        'Inicializa valores
        dtpFecImp.Text = Today().ToShortDateString

        modStrSort = ""
        lblNomMes.Text = modNomMes
        'Establece foco en primer control
        txtNombre.Focus()
        Cursor.Current = Cursors.Default
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Clears the name filter and resets the dates to the whole month. With bLoad already
            ' False, each control change inside Inicializar_filtros also refreshes the grid before
            ' this final refresh.
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                'Imprime reporte
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' The report form reads these module variables; modFecSta is a blank when the
                    ' print date is today and "f" otherwise.
                    modRep = 7
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    ' The report receives the currently filtered view, so it prints only the rows
                    ' the grid shows.
                    modDataView = davCdx
                    frmImpCatalogo.ShowDialog()
                    'Registra actividad del usuario
                    strTipo = "R"
                    strActividad = "Reporte: " & "Pólizas. "
                    Call Registra_seguridad()
                    'Fin de registro de actividad del usuario
                Catch ex As Exception
                    MessageBox.Show("Error al imprimir reporte: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = True Then
        Else
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bLoad = True Then
        Else
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad = True Then
        Else
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Highlights the whole row of the current cell rather than a single cell.
    ''' </summary>
    Private Sub grdCdx_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.CurrentCellChanged
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Order matters: the filter is set first, then the row count and totals are read from the
    ''' filtered view.
    ''' </summary>
    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        grdCdx.DataSource = davCdx
        lblReg.Text = davCdx.Count.ToString
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(0)
        End If
        Call Calcula_total()
    End Sub
    Private Sub Ejecuta_Proceso()
        ' The search text is a prefix: "*" is appended after escaping, e.g. "A*B" becomes
        ' 'A[*]B*', matching values that start with the literal text A*B.
        strFilNombre = "(aPol LIKE " & Me.PreparaStr(EscapaLike(Me.txtNombre.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Both ends are inclusive, and the dates are compared as quoted short-date strings in the
        ' RowFilter expression.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFiltro = strFilFecha
        If txtNombre.Text <> "" Then
            strFiltro = strFiltro & " AND " & strFilNombre
        End If
        ' The filter is applied only when the month returned rows; with an empty table the view
        ' keeps no filter.
        If datCdx.Rows.Count <> 0 Then
            davCdx.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If
    End Sub

    Private Sub Inactivar_campos()
        ' Disables the grid and the two toolbar buttons that tbaPrincipal_ButtonClick handles.
        grdCdx.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCdx, "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        'Exhibe los registros del catálogo
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            ' Open the connection.
            cnnBDCnt.Open()
            ' Set up a command with the given query and associate
            ' this with the current connection.
            strCdx = "SELECT * FROM vwDiaGrl WHERE aMes = @aMes ORDER BY aFec, aPol"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            ' A blank modMesOpe leaves the parameter as DBNull, so "aMes = NULL" matches no rows
            ' and the grid starts empty.
            Dim prmMes As SqlParameter = dapCdx.SelectCommand.Parameters.AddWithValue("@aMes", DBNull.Value)
            If modMesOpe.Trim <> "" Then
                prmMes.Value = modMesOpe.Trim
            End If
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dasCdx = New DataSet()
            ' The table is named "grdCdx" and read back by that name; its DefaultView becomes
            ' davCdx, which later filters reuse without querying again.
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView
                grdCdx.DataSource = davCdx
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.Select(0)
                End If
            End If
        Catch Excep As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter and connection serve only this single load, so they are released in
            ' every case, error or not.
            Me.dapCdx.Dispose()
            Me.dasCdx.Dispose()
            Me.cnnBDCnt.Close()
            Me.cnnBDCnt.Dispose()
        End Try
        ' Placed after the Try so the count label is refreshed even when loading failed.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    Private Sub Calcula_total()
        decDeb = 0 : decHab = 0
        ' The count string is converted back to an Integer for the loop bound.
        intReg = davCdx.Count.ToString
        For intI = 1 To intReg
            ' Moving the current row fires grdCdx_CurrentCellChanged, which selects it; UnSelect
            ' removes that highlight so the loop does not leave rows marked. With 3 visible rows,
            ' indexes 0, 1 and 2 are summed.
            grdCdx.CurrentRowIndex = intI - 1
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            decDeb = decDeb + CDec(davCdx(grdCdx.CurrentRowIndex)("aDeb"))
            decHab = decHab + CDec(davCdx(grdCdx.CurrentRowIndex)("aHab"))
        Next
        lblDeb.Text = Format(decDeb, "#,##0.00")
        lblHab.Text = Format(decHab, "#,##0.00")
        ' After the loop the current row is the last one; it is moved back to the first row and
        ' that row is selected again.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub


    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        Call Calcular_UltDia()
        ' Calcular_UltDia must run first, because modDia supplies the last day of the month.
        datFecha1 = DateSerial(modAno, modMesOpe, 1)
        datFecha2 = DateSerial(modAno, modMesOpe, modDia)
        ' Each picker's range is set before its value, since a DateTimePicker rejects values
        ' outside MinDate and MaxDate.
        dtpFechaIni.MinDate = datFecha1
        dtpFechaIni.MaxDate = datFecha2
        dtpFechaFin.MinDate = datFecha1
        dtpFechaFin.MaxDate = datFecha2
        dtpFechaIni.Value = datFecha1
        dtpFechaFin.Value = datFecha2
    End Sub
    ''' <summary>
    ''' Builds a literal for a filter expression: inner single quotes are doubled, e.g. a'b becomes
    ''' 'a''b', and blank input becomes NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function
    ''' <summary>
    ''' Sets modDia to the last day of month modMesOpe; a month outside 1 to 12 leaves modDia
    ''' unchanged.
    ''' </summary>
    Private Sub Calcular_UltDia()
        Select Case Val(modMesOpe)
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                ' A year whose distance from 1900 is divisible by 4 gets 29 days, e.g. 2024 gives
                ' 124, so February ends on the 29th.
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select
    End Sub

    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        ' intMax must be set before this call; the bar then advances one unit per PerformStep.
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

End Class
End Namespace
