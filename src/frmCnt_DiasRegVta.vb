Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_DiasRegVta
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim cmdCnt As New SqlCommand
    Dim dapPol As New SqlDataAdapter
    ''' <summary>
    ''' PV vouchers of all dates, which Exhibe_grid matches to the marked days in memory.
    ''' </summary>
    Dim datPol As New DataTable
    Dim datDia As New DataTable
    Dim davDia As New DataView
    Dim strCnt As String
    ''' <summary>
    ''' 372 characters once loaded: 12 months of 31 slots. A "1" marks a registered sales day, and
    ''' day d of month m sits at position 31*(m-1)+d.
    ''' </summary>
    Dim strVector As String
    ''' <summary>
    ''' Row of CntInterfase that holds the sales days, as in frmCnt_MenuPrincipal (strClaveInt).
    ''' </summary>
    Dim strClaveInt As String = "01"
    Dim intI As Integer
    Dim datFec As Date
    Dim Respuesta As Object

    Private Sub frmCnt_DiasRegVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Exhibe_grid()
        ToolTip1.SetToolTip(grdDia, "Click en columna para ordenar")
        lblAno.Text = modAno
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibe todo
                Cursor.Current = Cursors.WaitCursor
                Exhibe_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Liberar día
                ' The index is checked against the view, which may be empty.
                If grdDia.CurrentRowIndex < 0 Or grdDia.CurrentRowIndex >= davDia.Count Then
                    MessageBox.Show("Debe seleccionar el día a liberar", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ' CurrentRowIndex indexes the view, so the row read is the one shown, even after
                ' sorting by a column.
                datFec = davDia(grdDia.CurrentRowIndex).Item("aFec")
                Respuesta = MessageBox.Show("Día de venta " & datFec.ToShortDateString & "  " & davDia(grdDia.CurrentRowIndex).Item("aPol").ToString & vbCr & _
                    "Al liberarlo, la interfase de ventas podrá registrarlo de nuevo sin aviso." & vbCr & "¿Desea liberar el día?", _
                    "Status", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If Respuesta = DialogResult.Yes Then
                    ' Example: 5 March is position 31*2+5 = 67. Only the in-memory copy changes
                    ' until Grabar_Vector writes it.
                    Mid(strVector, 31 * (datFec.Month - 1) + datFec.Day, 1) = "0"
                    Grabar_Vector()
                    strTipo = "M"
                    strActividad = "Modificación: Día de venta registrado liberado " & datFec.ToShortDateString
                    Registra_seguridad()
                    ' The list is rebuilt from the database, so the freed day drops out. If the
                    ' write failed, the day reappears because the vector is read again.
                    Exhibe_grid()
                End If
        End Select
    End Sub

    Private Sub grdDia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDia.Click, grdDia.CurrentCellChanged
        If grdDia.CurrentRowIndex <> -1 AndAlso grdDia.CurrentRowIndex < davDia.Count Then
            grdDia.Select(grdDia.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' One row per day marked "1" in CntInterfase_Vector (31 slots per month, as the sales interface
    ''' and frmCnt_Poliza write it), with the PV vouchers dated that day.
    ''' </summary>
    Private Sub Exhibe_grid()
        ' Reset first, so a failed read leaves an empty vector that the padding below turns into
        ' all zeros and an empty list.
        strVector = ""
        ' A new table each time, so refreshes do not pile up rows from earlier fills.
        datPol = New DataTable
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdCnt = New SqlCommand("SELECT CntInterfase_Vector FROM CntInterfase WHERE CntInterfase_Clave = @Cve", cnnBDCnt)
            cmdCnt.Parameters.AddWithValue("@Cve", strClaveInt)
            strVector = cmdCnt.ExecuteScalar.ToString
            strCnt = "SELECT CntPol_Tip AS aTip, CntPol_Fol AS aFol, CntPol_Fec AS aFec, CntPol_DescPol AS aDescPol " & _
                     "FROM CntPol WHERE CntPol_Tip = @Tip ORDER BY CntPol_Fec"
            dapPol.SelectCommand = New SqlCommand(strCnt, cnnBDCnt)
            dapPol.SelectCommand.Parameters.AddWithValue("@Tip", "PV")
            dapPol.Fill(datPol)
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapPol.Dispose()
            cnnBDCnt.Close()
        End Try
        ' Padding to 372 keeps every Mid read below, and the write in the release handler, inside
        ' the string.
        If Len(strVector) < 372 Then strVector &= StrDup(372 - Len(strVector), "0")

        datDia = New DataTable("grdDia")
        datDia.Columns.Add("aFec", GetType(Date))
        datDia.Columns.Add("aPol", GetType(String))
        datDia.Columns.Add("aDescPol", GetType(String))
        For intI = 1 To 372
            If Mid(strVector, intI, 1) = "1" Then
                Try
                    ' Turns a position back into a date: 67 gives month (66\31)+1 = 3 and day (66
                    ' Mod 31)+1 = 5. Slots for days a month lacks, such as 30 February, throw here
                    ' and are skipped. The year is modAno.
                    datFec = New Date(Val(modAno), (intI - 1) \ 31 + 1, (intI - 1) Mod 31 + 1)
                Catch ex As Exception
                    Continue For
                End Try
                Dim drDia As DataRow = datDia.NewRow
                drDia("aFec") = datFec
                drDia("aPol") = ""
                drDia("aDescPol") = ""
                ' Every PV voucher is scanned for each marked day. Several vouchers on one day are
                ' joined, e.g. "PV12 PV15", and the description kept is that of the last one in
                ' date order.
                For Each drPol As DataRow In datPol.Rows
                    ' Only the date part is compared, so a voucher's time of day does not stop the
                    ' match.
                    If CDate(drPol("aFec")).Date = datFec Then
                        drDia("aPol") = (drDia("aPol") & " " & drPol("aTip").ToString.Trim & drPol("aFol").ToString.Trim).Trim
                        drDia("aDescPol") = drPol("aDescPol").ToString.Trim
                    End If
                Next
                datDia.Rows.Add(drDia)
            End If
        Next
        davDia = datDia.DefaultView
        ' No new-row line: the list is read only.
        davDia.AllowNew = False
        grdDia.DataSource = davDia
        lblReg.Text = davDia.Count.ToString
        ' Highlights the first row of the rebuilt list.
        If davDia.Count > 0 Then grdDia.Select(0)
    End Sub

    Private Sub Grabar_Vector()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdCnt = New SqlCommand("UPDATE CntInterfase SET CntInterfase_Vector = @Vec WHERE CntInterfase_Clave = @Cve", cnnBDCnt)
            cmdCnt.Parameters.AddWithValue("@Vec", strVector)
            cmdCnt.Parameters.AddWithValue("@Cve", strClaveInt)
            cmdCnt.ExecuteNonQuery()
            ' The menu keeps the vector in modVecDia; the voucher screen checks it there.
            modVecDia = strVector
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is closed whether the update succeeds or not.
            cmdCnt.Dispose()
            cnnBDCnt.Close()
        End Try
    End Sub

End Class
End Namespace
