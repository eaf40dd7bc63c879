Imports System.Data.SqlClient

Namespace TeldeLio
''' <summary>
''' Daily balances of one account (any level) over a date range of the year: opening balance,
''' each day's debits, credits and closing balance, the average of those balances and the average
''' daily balance over every calendar day of the range. Prints modRep 25 (cyrSalDia).
''' </summary>
Partial Public Class frmCnt_SalDia
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' One connection object serves every consultation: Exhibe_grid sets its connection string,
    ''' opens it, and closes it in Finally. Leer_Dato and both queries rely on it being open while
    ''' they run.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cmdCnt As New SqlCommand
    Dim darCnt As SqlDataReader
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim strCdx As String
    Dim strCta As String
    Dim strNomCta As String
    Dim strNat As String
    ''' <summary>
    ''' decDeb and decHab hold two things in turn. Exhibe_grid first fills them with the opening
    ''' sums. Calcula_Saldos then resets them to the period totals. The labels and the printed
    ''' report are built from these fields.
    ''' </summary>
    Dim decIni, decDeb, decHab, decSal, decFin, decPrm, decPrmDia As Decimal
    Dim intI As Integer
    ''' <summary>
    ''' Load uses datFec for the working month. Calcula_Saldos later reuses it as the cursor for its
    ''' day-by-day walk.
    ''' </summary>
    Dim datFec As Date

    Private Sub frmCnt_SalDia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Try
            ' If modAno or modMesOpe is not a valid year or month (for example, month 0 or 13),
            ' the Date constructor throws. The form then falls back to the first day of the
            ' current month.
            datFec = New Date(Val(modAno), Val(modMesOpe), 1)
        Catch ex As Exception
            datFec = New Date(Today.Year, Today.Month, 1)
        End Try
        ' Both pickers are limited to the calendar year of the working month, so any consulted
        ' range lies inside one year.
        dtpFecIni.MinDate = New Date(datFec.Year, 1, 1)
        dtpFecIni.MaxDate = New Date(datFec.Year, 12, 31)
        dtpFecFin.MinDate = dtpFecIni.MinDate
        dtpFecFin.MaxDate = dtpFecIni.MaxDate
        dtpFecIni.Value = datFec
        ' The default end is the last day of the start month. For example, 1 March plus one month
        ' minus one day gives 31 March.
        dtpFecFin.Value = datFec.AddMonths(1).AddDays(-1)
        dtpFecImp.Value = Today.Date
        lblNomMes.Text = modNomMes
        txtCta.Text = ""
        strCta = ""
        tbaPrincipal.Buttons(4).Enabled = False
        ToolTip1.SetToolTip(grdCdx, "Click en columna para ordenar")
        txtCta.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only toolbar buttons 2 (consult) and 4 (print) act; a click on any other index does
        ' nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Consultar
                Cursor.Current = Cursors.WaitCursor
                Exhibe_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Imprimir
                If davCdx.Count = 0 Then
                    MessageBox.Show("La Cuenta no tiene movimientos en el rango de fechas", "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' The report form reads its inputs from these module-level variables. The totals
                ' are passed as the formatted label texts, so they are exactly the figures shown
                ' on screen from the last consultation.
                mintRep = 0
                modRep = 25
                modCtaContab = strCta
                modNomCtaContab = strNomCta
                modTit = "SALDOS POR DIA DEL " & dtpFecIni.Value.ToShortDateString & " AL " & dtpFecFin.Value.ToShortDateString
                modDecIni = lblIni.Text
                modDecFin = lblFin.Text
                modSalPrm = lblPrm.Text
                modSalPrmDia = lblPrmDia.Text
                modFecImp = dtpFecImp.Value.ToShortDateString
                ' modFecSta is " " when the chosen print date is today and "f" when it is any
                ' other day.
                If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then modFecSta = " " Else modFecSta = "f"
                modDataView = davCdx
                Dim frmImpReporte As New frmCnt_ImpReportes
                frmImpReporte.ShowDialog()
                frmImpReporte.Dispose()
                strTipo = "R"
                strActividad = "Reporte: Saldos por día " & strCta & ", " & strNomCta
                Registra_seguridad()
        End Select
    End Sub

    Private Sub txtCta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCta.KeyDown
        If e.KeyCode = Keys.Enter Then Exhibe_grid()
    End Sub

    Private Sub txtCta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        ' A changed account or range must be consulted again before printing.
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub dtpFec_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecIni.ValueChanged, dtpFecFin.ValueChanged
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub ConsultarCuentasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarCuentasToolStripMenuItem.Click
        ' modClaveCnt is cleared before the lookup dialog opens. If the dialog closes without a
        ' choice, it is still "" and no consultation runs.
        mTipCon = 0
        modClaveCnt = ""
        Dim frmConCta As New frmCnt_ConsultaCuentas
        frmConCta.ShowDialog()
        frmConCta.Dispose()
        If modClaveCnt <> "" Then
            txtCta.Text = modClaveCnt.Trim
            Exhibe_grid()
        End If
        txtCta.Focus()
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.CurrentCellChanged
        ' The index is checked against the view's count as well as against -1, so only an existing
        ' row is selected whole.
        If grdCdx.CurrentRowIndex <> -1 AndAlso grdCdx.CurrentRowIndex < davCdx.Count Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Checks the account and the range, then reads the opening balance (vouchers before the first
    ''' day plus the "PA" opening vouchers) and the other movements grouped by day.
    ''' </summary>
    Private Sub Exhibe_grid()
        ErrorProv.SetError(txtCta, "")
        ErrorProv.SetError(dtpFecFin, "")
        ' An empty view is bound first. If the consultation stops early or fails, the grid then
        ' shows no rows and the count reads 0.
        davCdx = New DataView(New DataTable("grdCdx"))
        ' No new-row line: the list is read only.
        davCdx.AllowNew = False
        grdCdx.DataSource = davCdx
        lblReg.Text = "0"
        strCta = txtCta.Text.Trim
        ' Only the date parts are compared. The method returns here before Calcula_Saldos, which
        ' is why Calcula_Saldos never sees a start later than the end.
        If dtpFecIni.Value.Date > dtpFecFin.Value.Date Then
            Beep()
            ErrorProv.SetError(dtpFecFin, "La fecha inicial no puede ser mayor a la fecha final")
            MessageBox.Show("La fecha inicial no puede ser mayor a la fecha final", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            dtpFecIni.Focus()
            Exit Sub
        End If
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strNomCta = Leer_Dato("SELECT CntCat_Nombre FROM CntCat WHERE CntCat_Clave = @Cta", strCta)
            ' An empty key or an unknown account stops the method. Exit Sub inside Try still runs
            ' Finally, so the connection is closed.
            If strCta = "" Or strNomCta = "" Then
                Beep()
                ErrorProv.SetError(txtCta, "No existe la cuenta")
                lblNomCta.Text = ""
                txtCta.Focus()
                Exit Sub
            End If
            lblNomCta.Text = strNomCta
            ' The nature is read from the first four characters of the key, which is the major
            ' account, whatever the level. For example, key 110201 reads the nature of 1102. If
            ' that row is missing, strNat is "" and Saldo treats the account as debit nature.
            strNat = Leer_Dato("SELECT CntCat_Nat FROM CntCat WHERE CntCat_Clave = @Cta", Mid(strCta, 1, 4))

            ' LEFT(aCta, @Len) = @Cta matches the account and all of its subaccounts: 1102 matches
            ' 110201. Vouchers whose aCve starts with PA count toward the opening balance whatever
            ' their date. The daily query leaves them out, so none is counted twice.
            cmdCnt = New SqlCommand("SELECT SUM(aDeb), SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, @Len) = @Cta " & _
                                    "AND (aFec < @FecIni OR LEFT(aCve,2) = @PA)", cnnBDCnt)
            Parametros(cmdCnt)
            darCnt = cmdCnt.ExecuteReader
            decDeb = 0
            decHab = 0
            ' SUM over no matching rows still returns one row of NULLs, so both sums stay 0 and
            ' the opening balance is 0.
            If darCnt.Read Then
                If Not darCnt.IsDBNull(0) Then decDeb = darCnt.GetDecimal(0)
                If Not darCnt.IsDBNull(1) Then decHab = darCnt.GetDecimal(1)
            End If
            darCnt.Close()
            decIni = Saldo(0, decDeb, decHab)

            ' @FecFin is the day after the end date, so aFec < @FecFin takes in the whole last
            ' day. aSal starts at 0.00 and is filled by Calcula_Saldos. ORDER BY aFec is what lets
            ' Calcula_Saldos walk the rows with a single pointer.
            strCdx = "SELECT aFec, SUM(aDeb) AS aDeb, SUM(aHab) AS aHab, 0.00 AS aSal FROM vwDiaGrl " & _
                     "WHERE LEFT(aCta, @Len) = @Cta AND aFec >= @FecIni AND aFec < @FecFin AND LEFT(aCve,2) <> @PA " & _
                     "GROUP BY aFec ORDER BY aFec"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            Parametros(dapCdx.SelectCommand)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "grdCdx")
            davCdx = dasCdx.Tables("grdCdx").DefaultView
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            cmdCnt.Dispose()
            cnnBDCnt.Close()
        End Try
        ' This runs after an error too. In that case it works on the empty view bound at the
        ' start.
        Calcula_Saldos()
        davCdx.AllowNew = False
        grdCdx.DataSource = davCdx
        lblReg.Text = davCdx.Count.ToString
        ' Printing is possible only after a consultation that returned at least one day.
        tbaPrincipal.Buttons(4).Enabled = davCdx.Count > 0
        If davCdx.Count = 0 Then
            MessageBox.Show("La Cuenta no tiene movimientos en el rango de fechas", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Example, debit nature: opening 1,000, day 3 debit 500, day 5 credit 200 over days 1 to 5 give
    ''' balances 1,500 and 1,300 (average 1,400) and a daily average (1,000×2 + 1,500×2 + 1,300)/5 =
    ''' 1,260.
    ''' </summary>
    Private Sub Calcula_Saldos()
        Dim decSumDia As Decimal = 0
        Dim decDia As Decimal = decIni
        Dim intRow As Integer = 0
        ' decSal starts from the opening balance. The debit and credit totals restart at 0, so the
        ' opening sums read by Exhibe_grid are replaced by the period's own totals.
        decSal = decIni
        decDeb = 0
        decHab = 0
        decPrm = 0
        For intI = 0 To davCdx.Count - 1
            decDeb += davCdx(intI).Item("aDeb")
            decHab += davCdx(intI).Item("aHab")
            ' Saldo with base 0 gives each day's signed change under the account's nature. The
            ' running balance accumulates that change and is written back into the row's aSal.
            decSal = decSal + Saldo(0, davCdx(intI).Item("aDeb"), davCdx(intI).Item("aHab"))
            davCdx(intI).Item("aSal") = decSal
            decPrm += decSal
        Next
        decFin = decSal
        ' With no movement days, the average of the balances is the opening balance, as is the
        ' closing balance.
        If davCdx.Count > 0 Then decPrm = decPrm / davCdx.Count Else decPrm = decIni
        datFec = dtpFecIni.Value.Date
        Do While datFec <= dtpFecFin.Value.Date
            ' Days without a movement row keep the last balance, which is the opening balance
            ' until the first movement. A row is taken only when its date equals the day being
            ' walked.
            If intRow < davCdx.Count AndAlso CDate(davCdx(intRow).Item("aFec")).Date = datFec Then
                decDia = davCdx(intRow).Item("aSal")
                intRow += 1
            End If
            decSumDia += decDia
            datFec = datFec.AddDays(1)
        Loop
        ' The divisor counts the days inclusively. For example, from the 1st to the 5th, DateDiff
        ' gives 4, plus 1 is 5. Since the start is never after the end, the divisor is at least 1.
        decPrmDia = decSumDia / (DateDiff(DateInterval.Day, dtpFecIni.Value.Date, dtpFecFin.Value.Date) + 1)
        lblIni.Text = Format(decIni, "#,##0.00")
        lblDeb.Text = Format(decDeb, "#,##0.00")
        lblHab.Text = Format(decHab, "#,##0.00")
        lblFin.Text = Format(decFin, "#,##0.00")
        lblPrm.Text = Format(decPrm, "#,##0.00")
        lblPrmDia.Text = Format(decPrmDia, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Balance change by the nature of the major account: "1" (credit) is credits minus debits.
    ''' </summary>
    Private Function Saldo(ByVal decBase As Decimal, ByVal decCar As Decimal, ByVal decAbo As Decimal) As Decimal
        ' Any value other than "1", including "", is treated as debit nature. For example, with
        ' credit nature, a debit of 200 and a credit of 500 give +300.
        If strNat = "1" Then Return decBase + decAbo - decCar
        Return decBase + decCar - decAbo
    End Function

    Private Sub Parametros(ByVal cmd As SqlCommand)
        ' @Len is the length of the typed key, so shorter keys take in more subaccounts. Each
        ' command gets its own set, because Exhibe_grid builds a new command for each query.
        cmd.Parameters.AddWithValue("@Len", Len(strCta))
        cmd.Parameters.AddWithValue("@Cta", strCta)
        cmd.Parameters.AddWithValue("@FecIni", dtpFecIni.Value.Date)
        ' The end date plus one day makes the queries' < comparisons include the last selected
        ' day.
        cmd.Parameters.AddWithValue("@FecFin", dtpFecFin.Value.Date.AddDays(1))
        ' @PA is compared with the first two characters of aCve to separate opening vouchers from
        ' the rest.
        cmd.Parameters.AddWithValue("@PA", "PA")
    End Sub

    Private Function Leer_Dato(ByVal strSql As String, ByVal strValor As String) As String
        Dim cmdDato As New SqlCommand(strSql, cnnBDCnt)
        cmdDato.Parameters.AddWithValue("@Cta", strValor)
        Dim objDato As Object = cmdDato.ExecuteScalar
        cmdDato.Dispose()
        If objDato Is Nothing OrElse IsDBNull(objDato) Then Return ""
        Return objDato.ToString.Trim
    End Function

End Class
End Namespace
