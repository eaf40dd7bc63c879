Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultaSeguridad
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim dapSeg As New SqlDataAdapter
    Dim davSeg As New DataView
    ''' <summary>
    ''' Holds the SQL text that Llena_Seg runs, so it must be set, by Exhibe_grid or by the users
    ''' print, right before each Llena_Seg call.
    ''' </summary>
    Dim strSeg As String
    ''' <summary>
    ''' Range caption built by Exhibe_grid, with the user appended when one is typed; the log print
    ''' reuses it for the empty-result message, for modFechas and for the audit text.
    ''' </summary>
    Dim strFechas As String

    Private Sub frmCnt_ConsultaSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        txtUsu.Text = ""
        ' Defaults to the first of the current month through today; for example, on the 15th the
        ' range covers days 1 to 15.
        dtpFecIni.Value = New Date(Today.Year, Today.Month, 1)
        dtpFecFin.Value = Today.Date
        Exhibe_grid()
        ToolTip1.SetToolTip(grdSeg, "Click en columna para ordenar")
        txtUsu.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Consultar
                ' Case 2 only refreshes the grid, and unlike the two prints it writes no audit
                ' entry.
                Cursor.Current = Cursors.WaitCursor
                Exhibe_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Imprimir bitácora
                ' The print reloads with the current inputs first, so the report always matches
                ' the boxes; a reversed range stops here with its message already shown.
                If Not Exhibe_grid() Then Exit Sub
                If davSeg.Count = 0 Then
                    MessageBox.Show("No existen registros de seguridad " & strFechas, "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' These shared values are set before the report dialog opens, and the audit entry
                ' is written only after the dialog closes.
                modFechas = strFechas
                modRep = 90
                Imprime_Reporte(davSeg)
                strTipo = "R"
                strActividad = "Reporte: Seguridad " & strFechas
                Registra_seguridad()
            Case 6 'Imprimir usuarios
                ' Per-user summary over the whole table (first entry, last entry and count) with
                ' no date or user filter; it overwrites strSeg, which the next Exhibe_grid
                ' rebuilds.
                strSeg = "SELECT CntSeguridad_Usuario AS aUsu, MIN(CntSeguridad_Fecha) AS aFecIni, " & _
                         "MAX(CntSeguridad_Fecha) AS aFecFin, COUNT(*) AS aReg FROM CntSeguridad " & _
                         "GROUP BY CntSeguridad_Usuario ORDER BY CntSeguridad_Usuario"
                modRep = 91
                ' False because this query takes no parameters; the grid and davSeg are left as
                ' they were.
                Imprime_Reporte(Llena_Seg(False))
                strTipo = "R"
                strActividad = "Reporte: Usuarios de seguridad"
                Registra_seguridad()
        End Select
    End Sub

    Private Sub Imprime_Reporte(ByVal davRep As DataView)
        ' A new report form for each print, disposed once its modal dialog closes; modDataView
        ' must be set before ShowDialog.
        Dim frmImpReporte As New frmCnt_ImpReportes
        modDataView = davRep
        frmImpReporte.ShowDialog()
        frmImpReporte.Dispose()
    End Sub

    Private Sub grdSeg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSeg.Click, grdSeg.CurrentCellChanged
        ' CurrentRowIndex is -1 with no rows and can point past a shorter list, so only an
        ' in-range row is highlighted whole.
        If grdSeg.CurrentRowIndex <> -1 AndAlso grdSeg.CurrentRowIndex < davSeg.Count Then
            grdSeg.Select(grdSeg.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Loads the log of the date range (both days included), of one user when txtUsu is filled.
    ''' A reversed range or a user with no entries is refused with its message; returns False then.
    ''' </summary>
    Private Function Exhibe_grid() As Boolean
        ' Old error marks are cleared first, so a valid run leaves none behind.
        ErrorProv.SetError(dtpFecFin, "")
        ErrorProv.SetError(txtUsu, "")
        ' .Date drops the time of day, so equal days pass and only a start after the end is
        ' refused.
        If dtpFecIni.Value.Date > dtpFecFin.Value.Date Then
            Beep()
            ErrorProv.SetError(dtpFecFin, "La fecha inicial no puede ser mayor a la fecha final")
            MessageBox.Show("La fecha inicial no puede ser mayor a la fecha final", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            dtpFecIni.Focus()
            Return False
        End If
        strFechas = "Del " & dtpFecIni.Value.ToShortDateString & " al " & dtpFecFin.Value.ToShortDateString
        ' The end is exclusive: @FecFin is the day after dtpFecFin, so a range ending on the 15th
        ' takes rows before midnight of the 16th, which includes any hour of the 15th.
        strSeg = "SELECT CntSeguridad_Usuario AS aUsu, CntSeguridad_Fecha AS aFec, CntSeguridad_Tipo AS aTip, " & _
                 "CntSeguridad_Actividad AS aAct FROM CntSeguridad " & _
                 "WHERE CntSeguridad_Fecha >= @FecIni AND CntSeguridad_Fecha < @FecFin"
        ' This trimmed-nonempty test must stay the same as the one in Llena_Seg that adds @Usu, or
        ' the query text and its parameters go out of step.
        If txtUsu.Text.Trim <> "" Then
            strSeg &= " AND CntSeguridad_Usuario = @Usu"
            strFechas &= ".  Usuario: " & txtUsu.Text.Trim
        End If
        strSeg &= " ORDER BY CntSeguridad_Fecha"
        ' True makes Llena_Seg add @FecIni and @FecFin, and also @Usu when a user is typed.
        davSeg = Llena_Seg(True)
        ' No new-row line: the list is read only.
        davSeg.AllowNew = False
        grdSeg.DataSource = davSeg
        lblReg.Text = davSeg.Count.ToString
        ' With no user typed, an empty result just shows a zero count; either way the function
        ' returns True, so callers check davSeg.Count themselves.
        If davSeg.Count = 0 AndAlso txtUsu.Text.Trim <> "" Then
            Beep()
            ErrorProv.SetError(txtUsu, "No existen registros del usuario " & strFechas)
            txtUsu.Focus()
        End If
        Return True
    End Function

    Private Function Llena_Seg(ByVal bolFiltro As Boolean) As DataView
        Dim dasSeg As New DataSet
        ' The table is added before the Try, so a failed query still returns an empty view rather
        ' than Nothing.
        dasSeg.Tables.Add("grdSeg")
        Try
            ' The connection string is reset on every call and the connection is closed in
            ' Finally, so each load opens it anew.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            dapSeg.SelectCommand = New SqlCommand(strSeg, cnnBDCnt)
            If bolFiltro Then
                dapSeg.SelectCommand.Parameters.AddWithValue("@FecIni", dtpFecIni.Value.Date)
                dapSeg.SelectCommand.Parameters.AddWithValue("@FecFin", dtpFecFin.Value.Date.AddDays(1))
                If txtUsu.Text.Trim <> "" Then dapSeg.SelectCommand.Parameters.AddWithValue("@Usu", txtUsu.Text.Trim)
            End If
            dapSeg.Fill(dasSeg, "grdSeg")
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter is disposed after each fill, and the next call gives the same field a
            ' new SelectCommand.
            dapSeg.Dispose()
            cnnBDCnt.Close()
        End Try
        Return dasSeg.Tables("grdSeg").DefaultView
    End Function

    Private Sub txtUsu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUsu.KeyDown
        ' Enter reloads with the current range; the Boolean result is ignored because Exhibe_grid
        ' shows its own messages.
        If e.KeyCode = Keys.Enter Then Exhibe_grid()
    End Sub

End Class
End Namespace
