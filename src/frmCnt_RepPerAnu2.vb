Imports System.Data.SqlClient

Namespace TeldeLio
''' <summary>
''' Annual custom report: the rows of the chosen report (vwRep) worked out for each month of the
''' year into Ene..Dic and their sum into Tot, with the row rules of frmCnt_ImpRepPer2. Prints
''' modRep 39 (cyrRepPerAnu).
''' </summary>
Partial Public Class frmCnt_RepPerAnu2
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' One connection shared by Llena and Calcular_Reporte, each opening and closing it.
    ''' Sumar_Cuenta runs its queries on it while Calcular_Reporte holds it open.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim dapRep As New SqlDataAdapter
    Dim davRepPer As New DataView
    Dim davCdxRes As New DataView
    Dim strRep As String
    ''' <summary>
    ''' The same names serve as the SQL column aliases and as the DataRow columns that
    ''' Calcular_Reporte fills. Index 0 is month 1.
    ''' </summary>
    Dim strMeses() As String = {"Ene", "Feb", "Mar", "Abr", "May", "Jun", "Jul", "Ago", "Sep", "Oct", "Nov", "Dic"}
    ''' <summary>
    ''' Subtotal of each row number (aNum1) per month, 1 to 12, for the formula rows.
    ''' </summary>
    Dim decSubTot(100, 12) As Decimal
    ''' <summary>
    ''' decVal(1) to decVal(12) hold the current row's months, and decVal(0) gathers their sum for
    ''' Tot.
    ''' </summary>
    Dim decVal(12) As Decimal
    Dim decMov(12) As Decimal
    ''' <summary>
    ''' intM is a form field reused as the month counter by Calcular_Reporte, Guardar_SubTot and
    ''' Sumar_Cuenta. None of them calls another from inside its own intM loop.
    ''' </summary>
    Dim intI, intJ, intM As Integer

    Private Sub frmCnt_RepPerAnu2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modRepPer = ""
        dtpFecImp.Value = Today.Date
        txtNombre.Text = ""
        ' The report catalog is loaded once. txtNombre_TextChanged then filters it in memory.
        davRepPer = Llena("SELECT * FROM vwRepCat ORDER BY aRep", "grdRepPer", "")
        ' No new-row line: the list is read only.
        davRepPer.AllowNew = False
        grdRepPer.DataSource = davRepPer
        lblReg.Text = davRepPer.Count.ToString
        lblAno.Text = modAno
        ToolTip1.SetToolTip(grdRepPer, "Click en columna para ordenar")
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Button 2 only clears txtNombre. That fires txtNombre_TextChanged, which removes the
        ' filter.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Exhibe todo
                txtNombre.Text = ""
            Case 4 'Imprimir
                ' The grid index is checked against the filtered view, because the grid is bound
                ' to davRepPer and its rows follow the filter.
                If grdRepPer.CurrentRowIndex < 0 Or grdRepPer.CurrentRowIndex >= davRepPer.Count Then
                    MessageBox.Show("Debe seleccionar el reporte a imprimir", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Cursor.Current = Cursors.WaitCursor
                modRepPer = davRepPer(grdRepPer.CurrentRowIndex).Item("aRep").ToString.Trim
                modNomRepPer = davRepPer(grdRepPer.CurrentRowIndex).Item("aTit").ToString.Trim
                ' The twelve month columns and Tot come from the query as 0.00 placeholders, so
                ' the table already has numeric columns for Calcular_Reporte to overwrite: "0.00
                ' AS Ene, … 0.00 AS Dic, 0.00 AS Tot".
                strRep = "SELECT aCon, aRep, aOrd, aReg1, aCta1, aNom1, aNum1, aFor1, aTot1, aTot2, "
                For intM = 0 To 11
                    strRep &= "0.00 AS " & strMeses(intM) & ", "
                Next
                strRep &= "0.00 AS Tot FROM vwRep WHERE aRep = @Rep ORDER BY aOrd"
                davCdxRes = Llena(strRep, "tblCdxRes", modRepPer)
                If davCdxRes.Count = 0 Then
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("El reporte no tiene renglones", "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                Calcular_Reporte()
                modRep = 39
                modMon = "0"
                modTitRep = modNomRepPer
                modFecImp = dtpFecImp.Value.ToShortDateString
                ' modFecSta is " " when printing with today's date and "f" when another date was
                ' chosen.
                If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then modFecSta = " " Else modFecSta = "f"
                modDataView = davCdxRes
                Dim frmImpReporte As New frmCnt_ImpReportes
                frmImpReporte.ShowDialog()
                frmImpReporte.Dispose()
                strTipo = "R"
                strActividad = "Reporte: Personalizado Anual " & modRepPer & " " & modNomRepPer
                Registra_seguridad()
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If txtNombre.Text = "" Then
            davRepPer.RowFilter = ""
        Else
            ' Keeps titles that begin with the typed text. Quotes are doubled to stay inside the
            ' literal, so "Bal" gives aTit LIKE 'Bal*'.
            davRepPer.RowFilter = "(aTit LIKE '" & Replace(txtNombre.Text, "'", "''") & "*')"
        End If
        lblReg.Text = davRepPer.Count.ToString
    End Sub

    Private Sub grdRepPer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRepPer.Click, grdRepPer.CurrentCellChanged
        If grdRepPer.CurrentRowIndex <> -1 AndAlso grdRepPer.CurrentRowIndex < davRepPer.Count Then
            grdRepPer.Select(grdRepPer.CurrentRowIndex)
        End If
    End Sub

    Private Function Llena(ByVal strSql As String, ByVal strTabla As String, ByVal strParam As String) As DataView
        Dim dasRep As New DataSet
        dasRep.Tables.Add(strTabla)
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            dapRep.SelectCommand = New SqlCommand(strSql, cnnBDCnt)
            If strParam <> "" Then dapRep.SelectCommand.Parameters.AddWithValue("@Rep", strParam)
            dapRep.Fill(dasRep, strTabla)
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRep.Dispose()
            cnnBDCnt.Close()
        End Try
        Return dasRep.Tables(strTabla).DefaultView
    End Function

    ''' <summary>
    ''' Rows in aOrd order, each for the twelve months at once. aReg1: 0 one account (sign -1 for
    ''' groups 2, 3, 4), 1 accounts joined by + and -, 2 sum of rows ("01+02-05"), 3 line, 4 factor
    ''' × row ("1600*03" = 0.16 × row 03). As in the monthly report, rows of type 0 leave no
    ''' subtotal for the formula rows.
    ''' </summary>
    Private Sub Calcular_Reporte()
        Dim strReg, strCta, strNum, strFor, strX, strSig As String
        Dim intPos As Integer
        Dim decFac As Decimal
        ' Subtotals are cleared on each run so rows of a previously printed report cannot feed
        ' this one's formulas.
        Array.Clear(decSubTot, 0, decSubTot.Length)
        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        cnnBDCnt.Open()
        For intI = 0 To davCdxRes.Count - 1
            Dim dr1 As DataRowView = davCdxRes(intI)
            strReg = dr1("aReg1").ToString.Trim
            strCta = dr1("aCta1").ToString.Trim
            strNum = dr1("aNum1").ToString.Trim
            strFor = dr1("aFor1").ToString.Trim
            Array.Clear(decVal, 0, 13)
            Select Case Val(strReg)
                Case 0
                    Sumar_Cuenta(strCta, 1)
                Case 1
                    ' "1101+2101-3101": each account is added or subtracted by the sign before it.
                    strSig = "+"
                    ' The lookahead keeps each sign with the piece after it. "1101+2101-3101"
                    ' splits into "1101", "+2101" and "-3101".
                    For Each strX In System.Text.RegularExpressions.Regex.Split(strFor, "(?=[+-])")
                        If strX.StartsWith("-") Or strX.StartsWith("+") Then
                            strSig = Mid(strX, 1, 1)
                            strX = Mid(strX, 2)
                        End If
                        If strX.Trim <> "" Then Sumar_Cuenta(strX.Trim, If(strSig = "-", -1, 1))
                    Next
                    Guardar_SubTot(strNum)
                Case 2
                    ' Terms are two-digit row numbers with one sign character between them, so
                    ' (Len + 1) \ 3 counts them. "01+02-05" (8) gives 3 terms, and the signs of
                    ' terms 2 and 3 sit at positions 3 and 6.
                    For intJ = 1 To (Len(strFor) + 1) \ 3
                        strX = Mid(strFor, 3 * (intJ - 1) + 1, 2)
                        strSig = If(intJ = 1, "+", Mid(strFor, 3 * (intJ - 1), 1))
                        For intM = 1 To 12
                            decVal(intM) += If(strSig = "-", -1, 1) * decSubTot(Val(strX), intM)
                        Next
                    Next
                    Guardar_SubTot(strNum)
                Case 3
                    ' A line row is blanked and gets no amounts, because the month and Tot columns
                    ' are skipped for type 3.
                    dr1("aCta1") = ""
                    dr1("aNom1") = ""
                    dr1("aNum1") = ""
                    dr1("aFor1") = ""
                Case 4
                    intPos = InStr(strFor, "*")
                    If intPos <> 0 Then
                        ' Without a "*", decVal stays zero and the row stores zero subtotals.
                        decFac = Val(Mid(strFor, 1, intPos - 1)) / 10000
                        strX = Mid(strFor, intPos + 1)
                        For intM = 1 To 12
                            decVal(intM) = decFac * decSubTot(Val(strX), intM)
                        Next
                    End If
                    Guardar_SubTot(strNum)
            End Select
            If Val(strReg) <> 3 Then
                For intM = 1 To 12
                    dr1(strMeses(intM - 1)) = decVal(intM)
                    decVal(0) += decVal(intM)
                Next
                dr1("Tot") = decVal(0)
            End If
        Next
        cnnBDCnt.Close()
    End Sub

    Private Sub Guardar_SubTot(ByVal strNum As String)
        For intM = 1 To 12
            ' Val of an empty aNum1 is 0, so such rows all write to subtotal slot 0.
            decSubTot(Val(strNum), intM) = decVal(intM)
        Next
    End Sub

    ''' <summary>
    ''' Adds to decVal the monthly movements (without "PA" opening vouchers) of an account of 4, 9,
    ''' 14 or 19 characters, shown positive for groups 1 and 5 and negated for 2, 3 and 4.
    ''' </summary>
    Private Sub Sumar_Cuenta(ByVal strCta As String, ByVal intSig As Integer)
        ' Lengths other than 4, 9, 14 and 19 add nothing.
        Select Case Len(strCta)
            Case 4, 9, 14, 19
            Case Else
                Exit Sub
        End Select
        ' The first digit of the account sets the sign. Accounts starting with any digit other
        ' than 1 to 5 add nothing.
        Select Case Val(Mid(strCta, 1, 1))
            Case 2, 3, 4
                intSig = -intSig
            Case 1, 5
            Case Else
                Exit Sub
        End Select
        ' LEFT(aCta, @Len) makes a short key gather all its subaccounts. Each month adds the sign
        ' times (debits − credits), NULL sums count as 0, and months outside 1 to 12 are skipped.
        Dim cmdSum As New SqlCommand("SELECT aMes, SUM(aDeb) AS aDeb, SUM(aHab) AS aHab FROM vwDiaGrl " & _
            "WHERE LEFT(aCta, @Len) = @Cta AND LEFT(aCve,2) <> @PA GROUP BY aMes", cnnBDCnt)
        cmdSum.Parameters.AddWithValue("@Len", Len(strCta))
        cmdSum.Parameters.AddWithValue("@Cta", strCta)
        cmdSum.Parameters.AddWithValue("@PA", "PA")
        Dim darSum As SqlDataReader = cmdSum.ExecuteReader
        Do While darSum.Read
            intM = CInt(darSum("aMes"))
            If intM >= 1 And intM <= 12 Then
                decVal(intM) += intSig * (CDec(If(IsDBNull(darSum("aDeb")), 0, darSum("aDeb"))) - CDec(If(IsDBNull(darSum("aHab")), 0, darSum("aHab"))))
            End If
        Loop
        darSum.Close()
        cmdSum.Dispose()
    End Sub

End Class
End Namespace
