' Loads the fixed assets for one location and asset type into the grid, then computes each asset's
' depreciation for either the working month or the working year and writes the results back into
' the bound rows. Carga_Activos must run first because it fills davAct, which both calculation
' loops walk. Leer_Campos reads the row at grdPrv.CurrentRowIndex, so each loop moves the grid's
' current row before reading it. Amounts, rates, dates and month counts pass between the routines
' through shared form fields, so helpers called inside a loop replace values the loop then writes
' to the row. The yearly pass also scales the book charge by a ratio of two index values obtained
' through Asignar_Inpc, and both passes total the book charge in decSubTot.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form
    Private Sub Carga_Activos()
        Try
            cnnBDAct.ConnectionString = modstrcnnBDAct
            cnnBDAct.Open()
            ' Location and type are passed as parameters, and a null filter becomes an empty
            ' string, so it matches only rows whose key is empty.
            strAct = "SELECT * FROM vwDepAct " _
            & "WHERE aCveLoc = @Loc" _
            & " AND aCveTip = @Tip"
            dapAct.SelectCommand = New SqlClient.SqlCommand(strAct, cnnBDAct)
            dapAct.SelectCommand.Parameters.AddWithValue("@Loc", If(strLoc, ""))
            dapAct.SelectCommand.Parameters.AddWithValue("@Tip", If(strTipAct, ""))
            dasAct = New DataSet
            dapAct.Fill(dasAct, "tblPrv")
            ' The DataView bound to the grid is the table's DefaultView, so edits made later
            ' through davAct change the rows in this table.
            datAct = dasAct.Tables("tblPrv")
            If (Not dasAct Is Nothing) Then
                davAct = New DataView
                davAct = dasAct.Tables("tblPrv").DefaultView
                ' Mono moves no current row on a hidden grid until it has a window handle.
                If Not grdPrv.IsHandleCreated Then grdPrv.Handle.ToString()
                grdPrv.DataSource = davAct
                ' The first row is selected only when binding produced a current row, which does
                ' not happen for an empty result.
                If grdPrv.CurrentRowIndex <> -1 Then
                    grdPrv.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposing the adapter and DataSet does not drop the bound table, which davAct still
            ' refers to after the connection closes.
            dapAct.Dispose()
            dasAct.Dispose()
            cnnBDAct.Close()
            cnnBDAct.Dispose()
        End Try
        ' The record counter is set after the Try, so it shows the row count even when loading
        ' reported an error.
        lblReg.Text = davAct.Count.ToString
    End Sub
    ''' <summary>
    ''' Computes the working month's charge for every loaded row and stores the prior, current,
    ''' accumulated and remaining amounts in its columns.
    ''' </summary>
    Private Sub Calcular_DepreciacionMes()
        If davAct.Count > 0 Then
            cnnBDAct.ConnectionString = modstrcnnBDAct
            cnnBDAct.Open()
            'Bucle de Captura
            decSubTot = 0
            For intI = 0 To davAct.Count - 1
                ' The current row has to be moved before Leer_Campos, because every field it reads
                ' comes from the row at CurrentRowIndex.
                grdPrv.CurrentRowIndex = intI
                PBar1.PerformStep()
                Try
                    Try
                        strCve = davAct(grdPrv.CurrentRowIndex).Item("aCve").ToString.Trim
                        Leer_Campos()
                        '% de depreciación
                        decDepCnt = decPreCom * (decPdep / 100)
                        decDepMes = decDepCnt / 12
                        If decPdep = 0 Then
                            intMesesAdepTot = 0
                        Else
                            intMesesAdepTot = (12 / (decPdep / 100))
                        End If
                        strAno = modAno
                        intMes = modMesOpe
                        'Mes de Cálculo
                        Calcular_UltDia()
                        ' The date is built as text from the year, the working month and that
                        ' month's last day, and is converted implicitly to a Date.
                        datFecDep = modAno & ", " & intMes & ", " & modDia
                        ' Counts calendar-month boundaries rather than whole months. For example,
                        ' an asset acquired 2020-03-15 with the working date 2021-06-30 gives 15.
                        intMesesDif = DateDiff(DateInterval.Month, datFecAdq, datFecDep)
                        If datFecAdq.Year.ToString > modAno Then decDepMes = 0
                        ' In or before the month of acquisition, nothing has elapsed and no charge
                        ' is taken.
                        If intMesesDif <= 0 Then
                            intMesesDif = 0
                            decDepMes = 0
                        End If
                        intMesesPorDep = intMesesAdepTot - intMesesDif
                        decDepAcum = intMesesDif * decDepMes
                        If intMesesPorDep < 0 Then intMesesPorDep = 0
                        ' Once the elapsed months exceed the life, the accumulated amount is
                        ' capped at cost and no month is charged. Otherwise exactly one month is
                        ' charged.
                        If intMesesDif > intMesesAdepTot Then
                            decDepAcum = decPreCom
                            intMesesAdep = 0
                        Else
                            intMesesAdep = 1
                        End If
                        decDepCnt = intMesesAdep * decDepMes
                        ' The prior amount is derived as accumulated minus current. In the example
                        ' above, accumulated 15 × 250 = 3750 and current 250 give a prior amount
                        ' of 3500 and a remaining amount of 12000 − 3750 = 8250.
                        decDepAnt = decDepAcum - decDepCnt
                        decDepAnt = Math.Round(decDepAnt, 2)
                        decDepCnt = Math.Round(decDepCnt, 2)
                        ' The accumulated amount is rebuilt from the rounded parts, so prior plus
                        ' current always equals the stored accumulated amount.
                        decDepAcum = decDepAnt + decDepCnt
                        If datFecDep < datFecAdq Then decPorDep = 0 Else decPorDep = decPreCom - decDepAcum
                        'Deducción Inmediata
                        If intMesesDif > intMesesAdepTot Then
                            decDepAnt = decPreCom
                            decDepMes = 0
                            decDepCnt = 0
                            decDepAcum = decPreCom
                            decPorDep = 0
                            decDepFis = 0
                        End If
                        ' Assets with an immediate-deduction status replace the straight-line
                        ' figures computed above.
                        If intStaDepInm > 0 Then
                            DedInm_Mensual()
                        End If
                        If strStaAct = "1" Then Activo_Mensual()
                        'No deprecia en el año que se adquiere
                        If modAno < datFecAdq.Year.ToString Then decPorDep = 0
                        ' The results are written to the bound row. aSdi gets the status letter
                        ' that Leer_Campos chose.
                        davAct(grdPrv.CurrentRowIndex).Item("aDepAnt") = decDepAnt
                        davAct(grdPrv.CurrentRowIndex).Item("aDepCnt") = decDepCnt
                        davAct(grdPrv.CurrentRowIndex).Item("aDepAcum") = decDepAcum
                        davAct(grdPrv.CurrentRowIndex).Item("aPorDep") = decPorDep
                        davAct(grdPrv.CurrentRowIndex).Item("aSdi") = strSdi
                        decSubTot += decDepCnt
                    Catch ex As Exception
                        ' The catch is inside the loop, so a failure on one asset shows a message
                        ' and the loop moves on to the next asset, leaving that row's columns
                        ' unchanged.
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex1 As Exception
                    MessageBox.Show(ex1.Message.ToString)
                End Try
                grdPrv.UnSelect(grdPrv.CurrentRowIndex)
            Next
            If grdPrv.CurrentRowIndex <> -1 Then
                grdPrv.CurrentRowIndex = 0
                grdPrv.Select(grdPrv.CurrentRowIndex)
            End If
            cnnBDAct.Close()
            cnnBDAct.Dispose()
        End If
        lblReg.Text = davAct.Count.ToString
    End Sub
    ''' <summary>
    ''' Computes the charge for the whole working year, with the depreciation date fixed at December
    ''' 31, and adds a fiscal amount scaled by the ratio of two index values.
    ''' </summary>
    Private Sub Calcular_DepreciacionAnual()
        If davAct.Count > 0 Then
            cnnBDAct.ConnectionString = modstrcnnBDAct
            cnnBDAct.Open()
            'Bucle de Captura
            decSubTot = 0
            For intI = 0 To davAct.Count - 1
                grdPrv.CurrentRowIndex = intI
                Try
                    Try
                        strCve = davAct(grdPrv.CurrentRowIndex).Item("aCve").ToString.Trim
                        Leer_Campos()
                        '% de depreciación
                        decDepCnt = decPreCom * (decPdep / 100)
                        decDepMes = decDepCnt / 12
                        If decPdep = 0 Then
                            intMesesAdepTot = 0
                        Else
                            intMesesAdepTot = (12 / (decPdep / 100))
                        End If
                        datFecDep = modAno & ",12,31"
                        intMesesDif = DateDiff(DateInterval.Month, datFecAdq, datFecDep)
                        If datFecAdq.Year.ToString > modAno Then decDepMes = 0
                        ' Unlike the monthly pass, zero months is kept here, so an asset acquired
                        ' in December of the working year is charged for zero months.
                        If intMesesDif < 0 Then intMesesDif = 0
                        strCveAno = Year(datFecAdq).ToString
                        strCveMes = Month(datFecAdq).ToString
                        ' The acquisition month is zero-padded to two digits, for example 3
                        ' becomes "03", before it is used as the key for the index lookup.
                        strCveMes = StrDup(2 - Len(strCveMes.Trim), "0") & strCveMes.Trim
                        'Inpc Adquisición
                        Asignar_Inpc()
                        ' The acquisition index is captured now, because the second Asignar_Inpc
                        ' call below overwrites decInpc.
                        decInpcAdq = decInpc
                        intMesesPorDep = intMesesAdepTot - intMesesDif
                        If intMesesPorDep < 0 Then intMesesPorDep = 0
                        decDepAcum = intMesesDif * decDepMes
                        'Año de Adquisición
                        If datFecDep.Year = datFecAdq.Year Then
                            ' In the year of acquisition, the charge covers the months from
                            ' acquisition to December. For example, an asset acquired in March
                            ' gives 9, and its comparison month comes from Definir_strCveMesIni.
                            intMesesAdep = intMesesDif
                            strCveAno = modAno
                            strMes = StrDup(2 - Len(datFecAdq.Month.ToString.Trim), "0") & datFecAdq.Month.ToString.Trim
                            Definir_strCveMesIni()
                            strCveMes = StrDup(2 - Len(strCveMes.Trim), "0") & strCveMes.Trim
                        Else
                            ' In the year the life runs out, the months are recounted to the prior
                            ' December 31 and the rest of the life is charged. For example, with a
                            ' 48-month life and acquisition in March 2018, the 2022 count is 57
                            ' and is recounted to 45, so 3 months are charged.
                            If intMesesDif > intMesesAdepTot Then
                                intMesesDif = DateDiff(DateInterval.Month, datFecAdq, datFecDep.AddYears(-1))
                                decDepAcum = decPreCom
                                intMesesAdep = intMesesAdepTot - intMesesDif
                            Else
                                intMesesAdep = 12
                            End If
                            strCveAno = modAno
                            ' In every later year that is not the final one, the comparison month
                            ' is always June.
                            strCveMes = "06"
                            strCveMes = StrDup(2 - Len(strCveMes.Trim), "0") & strCveMes.Trim
                        End If
                        'Inpc Cálculo
                        If strCveMes = "00" Then decInpc = 0 Else Asignar_Inpc()
                        decInpcAct = decInpc
                        decDepCnt = intMesesAdep * decDepMes
                        ' The factor is the comparison index over the acquisition index, rounded
                        ' to 4 places, and it is 0 when the acquisition index is 0.
                        If decInpcAdq = 0 Then decFactor = 0 Else decFactor = Math.Round(decInpcAct / decInpcAdq, 4)
                        decDepFis = decDepCnt * decFactor
                        decDepAnt = decDepAcum - decDepCnt
                        decPorDep = decPreCom - decDepAcum
                        decDepAnt = Math.Round(decDepAnt, 2)
                        decDepMes = Math.Round(decDepMes, 2)
                        decDepCnt = Math.Round(decDepCnt, 2)
                        ' As in the monthly pass, the accumulated and remaining amounts are
                        ' recomputed from the rounded prior and current parts.
                        decDepAcum = decDepAnt + decDepCnt
                        decPorDep = decPreCom - decDepAcum
                        decInpcAdq = Math.Round(decInpcAdq, 4)
                        decInpcAct = Math.Round(decInpcAct, 4)
                        decFactor = Math.Round(decFactor, 4)
                        decDepFis = Math.Round(decDepFis, 2)
                        'Deducción Inmediata
                        If intMesesDif > intMesesAdepTot Then
                            decDepAnt = decPreCom
                            decDepMes = 0
                            decDepCnt = 0
                            decDepAcum = decPreCom
                            decPorDep = 0
                            decDepFis = 0
                        End If
                        If intStaDepInm > 0 Then
                            DedInm_Anual()
                        End If
                        If strStaAct = "1" Then Activo_Anual()
                        'No deprecia en el año que se adquiere
                        If modAno < datFecAdq.Year.ToString Then decPorDep = 0
                        davAct(grdPrv.CurrentRowIndex).Item("aDepAnt") = decDepAnt
                        davAct(grdPrv.CurrentRowIndex).Item("aDepCntMes") = decDepMes
                        davAct(grdPrv.CurrentRowIndex).Item("aDepCnt") = decDepCnt
                        davAct(grdPrv.CurrentRowIndex).Item("aDepAcum") = decDepAcum
                        davAct(grdPrv.CurrentRowIndex).Item("aPorDep") = decPorDep
                        davAct(grdPrv.CurrentRowIndex).Item("aInpcA") = decInpcAdq
                        davAct(grdPrv.CurrentRowIndex).Item("aInpcC") = decInpcAct
                        davAct(grdPrv.CurrentRowIndex).Item("aFactor") = decFactor
                        davAct(grdPrv.CurrentRowIndex).Item("aDepFis") = decDepFis
                        davAct(grdPrv.CurrentRowIndex).Item("aSdi") = strSdi
                        decSubTot += decDepCnt
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex1 As Exception
                    MessageBox.Show(ex1.Message.ToString)
                End Try
                grdPrv.UnSelect(grdPrv.CurrentRowIndex)
            Next
            If grdPrv.CurrentRowIndex <> -1 Then
                grdPrv.CurrentRowIndex = 0
                grdPrv.Select(grdPrv.CurrentRowIndex)
            End If
            cnnBDAct.Close()
            cnnBDAct.Dispose()
        End If
        lblReg.Text = davAct.Count.ToString
    End Sub
    ''' <summary>
    ''' Replaces the yearly figures for assets taking an immediate deduction. Status 1 deducts in
    ''' the year of acquisition, status 2 deducts in the following year, and any later year reports
    ''' the full deduction as prior.
    ''' </summary>
    Private Sub DedInm_Anual()
        Select Case intStaDepInm
            Case 0
            Case 1
                If modAno < datFecAdq.Year Then
                    decDepAnt = 0
                    decDepMes = 0
                    decDepCnt = 0
                    decDepAcum = 0
                    decPorDep = 0
                    decDepFis = 0
                Else
                    If datFecAdq.Year.ToString = modAno Then
                        ' The months remaining include the month of acquisition, for example March
                        ' gives 10, so the count is never zero here.
                        intMeses = (12 - datFecAdq.Month) + 1
                        decDepAnt = 0
                        decDepCnt = (decPreCom * decPdepInm) / 100
                        If intMeses = 0 Then decDepMes = 0 Else decDepMes = decDepCnt / intMeses
                        decDepAcum = decDepCnt
                        decPorDep = 0
                        ' The fiscal amount reuses the factor that the yearly loop already
                        ' computed for this asset.
                        decDepFis = decDepCnt * decFactor
                        decDepFis = Math.Round(decDepFis, 2)
                    Else
                        decDepAnt = (decPreCom * decPdepInm) / 100
                        decDepMes = 0
                        decDepCnt = 0
                        decDepAcum = decDepAnt
                        decPorDep = 0
                        decDepFis = 0
                    End If
                End If
            Case 2
                If modAno <= datFecAdq.Year Then
                    decDepAnt = 0
                    decDepMes = 0
                    decDepCnt = 0
                    decDepAcum = 0
                    decPorDep = 0
                    decDepFis = 0
                Else
                    ' With Option Strict Off, adding 1 to the year's string form is numeric, so
                    ' this tests for the year after acquisition.
                    If datFecAdq.Year.ToString + 1 = modAno Then
                        intMeses = 12
                        decDepAnt = 0
                        decDepCnt = (decPreCom * decPdepInm) / 100
                        If intMeses = 0 Then decDepMes = 0 Else decDepMes = decDepCnt / intMeses
                        decDepAcum = decDepCnt
                        decPorDep = 0
                        decDepFis = decDepCnt * decFactor
                        decDepFis = Math.Round(decDepFis, 2)
                    Else
                        decDepAnt = (decPreCom * decPdepInm) / 100
                        decDepMes = 0
                        decDepCnt = 0
                        decDepAcum = decDepAnt
                        decPorDep = 0
                        decDepFis = 0
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Copies the current row's fields into the shared working fields. Each read that fails falls
    ''' back to a default: 0 for amounts, rates and status, today for dates, and "0" for the
    ''' retirement flag.
    ''' </summary>
    Private Sub Leer_Campos()
        'Precio Compra Activo
        Try
            decPreCom = davAct(grdPrv.CurrentRowIndex).Item("aCto")
        Catch ex As Exception
            decPreCom = 0
        End Try
        'Fecha de Adquisición
        Try
            datFecAdq = davAct(grdPrv.CurrentRowIndex).Item("aFec")
        Catch ex As Exception
            datFecAdq = Today.Date
        End Try
        'Porcentaje del Activo
        Try
            decPdep = davAct(grdPrv.CurrentRowIndex).Item("aPdep")
        Catch ex As Exception
            decPdep = 0
        End Try
        'Status Depreciación Inmediata
        Try
            intStaDepInm = davAct(grdPrv.CurrentRowIndex).Item("aStaDepInm")
        Catch ex As Exception
            intStaDepInm = 0
        End Try
        ' A status of 0 clears the letter, and 1 or 2 marks the row "d". The retirement check
        ' below can override either with "b".
        Select Case intStaDepInm
            Case 0
                strSdi = ""
            Case 1, 2
                strSdi = "d"
        End Select
        'Procentaje Deduccion Inmediata
        Try
            decPdepInm = davAct(grdPrv.CurrentRowIndex).Item("aPdepInm")
        Catch ex As Exception
            decPdepInm = 0
        End Try
        'Baja Definitiva
        Try
            strStaAct = davAct(grdPrv.CurrentRowIndex).Item("aStaAct")
        Catch ex As Exception
            strStaAct = "0"
        End Try
        If strStaAct = "1" Then strSdi = "b"
        'Fecha Baja Definitiva
        Try
            datFecBaj = davAct(grdPrv.CurrentRowIndex).Item("aFecBaj")
        Catch ex As Exception
            datFecBaj = Today.Date
        End Try
    End Sub
    ''' <summary>
    ''' Sets modDia to the last day of intMes in the working year. For February, 2024 gives (2024 −
    ''' 1900) Mod 4 = 0, so 29. A month outside 1 to 12 leaves modDia unchanged.
    ''' </summary>
    Private Sub Calcular_UltDia()
        strAno = modAno
        Select Case intMes
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                If (Val(strAno) - 1900) Mod 4 = 0 Then modDia = 29 Else modDia = 28
        End Select
    End Sub
    ''' <summary>
    ''' Maps the acquisition month, as a two-digit string, to the comparison month used for the year
    ''' of acquisition. Months are paired, so for example "04" gives "07", while "11" and "12" map
    ''' to themselves.
    ''' </summary>
    Private Sub Definir_strCveMesIni()
        Select Case strMes
            Case "01", "02"
                strCveMes = "06"
            Case "03", "04"
                strCveMes = "07"
            Case "05", "06"
                strCveMes = "08"
            Case "07", "08"
                strCveMes = "09"
            Case "09", "10"
                strCveMes = "10"
            Case "11"
                strCveMes = "11"
            Case "12"
                strCveMes = "12"
        End Select
    End Sub
    ''' <summary>
    ''' Maps the two-digit strMes onto the range "01" to "06" in pairs, for example "08" gives "04".
    ''' </summary>
    Private Sub Definir_strCveMesFin()
        Select Case strMes
            Case "01", "02"
                strCveMes = "01"
            Case "03", "04"
                strCveMes = "02"
            Case "05", "06"
                strCveMes = "03"
            Case "07", "08"
                strCveMes = "04"
            Case "09", "10"
                strCveMes = "05"
            Case "11", "12"
                strCveMes = "06"
        End Select
    End Sub
    ''' <summary>
    ''' Replaces the monthly figures for immediate-deduction assets. It also overwrites the shared
    ''' intMesesAdepTot, intMes, datFecDep and intMesesDif.
    ''' </summary>
    Private Sub DedInm_Mensual()
        Select Case intStaDepInm
            Case 0
            Case 1
                If modAno < datFecAdq.Year Then
                    decDepAnt = 0
                    decDepCnt = 0
                    decDepAcum = 0
                    decPorDep = 0
                Else
                    Select Case datFecAdq.Year.ToString
                        Case modAno
                            ' In the year of acquisition, the deduction is spread over the months
                            ' after acquisition. For example, March gives 9 months, and December
                            ' gives 0 months, which makes the monthly amount 0.
                            intMesesAdepTot = 12 - datFecAdq.Month
                            If intMesesAdepTot = 0 Then
                                decDepMes = 0
                            Else
                                decDepMes = ((decPreCom * decPdepInm) / 100) / intMesesAdepTot
                            End If
                            decDepCnt = decDepMes
                            intMes = modMesOpe
                            Calcular_UltDia()
                            datFecDep = modAno & ", " & intMes & ", " & modDia
                            intMesesDif = DateDiff(DateInterval.Month, datFecAdq, datFecDep)
                            ' For example, a cost of 10000 at 100% acquired 2023-03-15, with
                            ' working month 6, gives 3 elapsed months. That means an accumulated
                            ' amount of 3333.33, a prior amount of 2222.22 and 6666.67 remaining.
                            If intMesesDif <= 0 Then
                                intMesesDif = 0
                                decDepCnt = 0
                            End If
                            intMesesPorDep = intMesesAdepTot - intMesesDif
                            decDepAcum = intMesesDif * decDepMes
                            decDepAnt = decDepAcum - decDepCnt
                            decPorDep = ((decPreCom * decPdepInm) / 100) - decDepAcum
                        Case Else
                            decDepAnt = (decPreCom * decPdepInm) / 100
                            decDepCnt = 0
                            decDepAcum = decDepAnt
                            decPorDep = 0
                    End Select
                End If
            Case 2
                If modAno <= datFecAdq.Year Then
                    decDepAnt = 0
                    decDepCnt = 0
                    decDepAcum = 0
                    decPorDep = 0
                Else
                    Select Case datFecAdq.Year.ToString + 1
                        Case modAno
                            intMesesAdepTot = 12
                            decDepMes = ((decPreCom * decPdepInm) / 100) / intMesesAdepTot
                            ' The current charge is rounded to cents, halves to even,
                            ' while the accumulated amount uses the unrounded monthly value.
                            decDepCnt = Math.Round(decDepMes, 2)
                            intMes = modMesOpe
                            Calcular_UltDia()
                            datFecDep = modAno & ", " & intMes & ", " & modDia
                            ' In the year after acquisition, the elapsed count is the working
                            ' month itself. For example, a 12000 deduction in April gives an
                            ' accumulated amount of 4000, a prior amount of 3000 and 8000
                            ' remaining.
                            intMesesDif = intMes
                            intMesesPorDep = intMesesAdepTot - intMesesDif
                            decDepAcum = intMesesDif * decDepMes
                            decDepAnt = decDepAcum - decDepCnt
                            decPorDep = ((decPreCom * decPdepInm) / 100) - decDepAcum
                        Case Else
                            decDepAnt = (decPreCom * decPdepInm) / 100
                            decDepCnt = 0
                            decDepAcum = decDepAnt
                            decPorDep = 0
                    End Select
                End If
        End Select
    End Sub


End Class
End Namespace
