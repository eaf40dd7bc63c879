' Works out depreciation figures for a fixed asset, reads a monthly index value and the operating
' parameters from the database, and handles importing a text file of journal entries. Activo_Anual
' covers a whole year and Activo_Mensual covers the operating month; both only read and write
' class-level fields. Their inputs (cost, rates, acquisition and disposal dates, intStaDepInm,
' modAno, intMesesAdepTot) must be set before the call, and their results are left in decDepAnt,
' decDepCnt, decDepAcum, decPorDep and decDepMes. Activo_Mensual uses modMesOpe, which
' Leer_Parametros loads from CntPrm. The import handler validates the chosen file first and
' registers entries only if validation leaves bolErr false.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

#Region " Calcular_Dep_AfActivo "

    ''' <summary>
    ''' Computes the year's figures for modAno, and only when strStaAct is "1"; otherwise every
    ''' output field keeps its previous value. intMesesAdepTot must already hold the asset's life in
    ''' months on entry, because datFecDepTot is built from it before the later recomputation.
    ''' </summary>
    Private Sub Activo_Anual()
        If strStaAct = "1" Then
            ' cuando el activo cUmpló su vida
            datFecDepTot = datFecAdq.AddMonths(intMesesAdepTot)
            ' cuando el ejercicio anterior:
            If modAno < datFecAdq.Year.ToString Then
                ' modAno is before the acquisition year, so nothing has been depreciated and every
                ' figure is zero. The year is compared as a string, which orders four-digit years
                ' the same way as numbers.
                decDepAnt = 0
                decDepMes = 0
                decDepCnt = 0
                decDepAcum = 0
                decPorDep = 0
                decDepFis = 0
            ElseIf modAno > datFecDepTot.Year Then
                ' diferente de 0 - si el activo es un inmueble
                If intStaDepInm > 0 Then
                    ' The year is past the end of the asset's life, so the whole base is already
                    ' depreciated. For a property the base is decPdepInm percent of cost, e.g.
                    ' cost 1,000,000 at 80 gives 800,000; otherwise the base is the full cost.
                    decDepCnt = decPreCom * decPdepInm / 100
                Else
                    decDepCnt = decPreCom
                End If
                ' The full base goes into prior and accumulated depreciation, and there is no
                ' charge or remainder for this year.
                decDepAnt = decDepCnt
                decDepMes = 0
                decDepCnt = 0
                decDepAcum = decDepAnt
                decPorDep = 0
                decDepFis = 0
            Else
                If intStaDepInm > 0 Then
                    decDepCnt = decPreCom * decPdepInm / 100
                Else
                    ' The annual charge is cost times the yearly rate, e.g. 120,000 at 10 gives
                    ' 12,000, so the monthly figure on the next line is 1,000.
                    decDepCnt = decPreCom * (decPdep / 100)
                End If
                decDepMes = decDepCnt / 12
                If decPdep = 0 Then
                    intMesesAdepTot = 0
                Else
                    ' The life in months comes from the yearly rate, e.g. 10 percent gives 12 /
                    ' 0.10 = 120 months and 25 percent gives 48. The zero-rate check above avoids
                    ' dividing by zero.
                    intMesesAdepTot = 12 / (decPdep / 100)
                End If
                ' si el activo se da de baja el mismo año que se adquirió:
                If datFecBaj.Year = datFecAdq.Year Then
                    decDepAnt = 0
                    ' diferente de 0 - si el activo es un inmueble
                    If intStaDepInm > 0 Then
                        decDepCnt = decPreCom * decPdepInm / 100
                    Else
                        decDepCnt = decPreCom
                    End If
                    ' Disposal happens in the acquisition year, so the whole base is charged this
                    ' year and spread over the months in use. For example, cost 12,000 from March
                    ' to July gives DateDiff 4, so 3,000 a month. An asset bought and disposed of
                    ' in the same month gives 0 months, and the whole amount stays as the monthly
                    ' figure.
                    intMesesDif = DateDiff(DateInterval.Month, datFecAdq, datFecBaj)
                    If intMesesDif = 0 Then
                        decDepMes = decDepCnt
                    Else
                        decDepMes = decDepCnt / intMesesDif
                    End If
                    decDepAcum = decDepCnt
                    decPorDep = 0
                    decDepFis = decDepCnt * decFactor
                    ' cuando el activo se da baja un ejercicio distinto a su fecha de adquisición
                ElseIf modAno = datFecBaj.Year.ToString Then
                    ' The year-end cut is built as text "YYYY,12,31" for the year before modAno
                    ' and converted to a date on assignment.
                    datFecDepAnt = CStr(CDbl(modAno) - 1) + ",12,31"
                    intMesesDif = DateDiff(DateInterval.Month, datFecAdq, datFecDepAnt)
                    ' Prior depreciation counts month boundaries from acquisition to that cut. For
                    ' example, acquired January 2020 with 100 a month and disposed in 2023 gives
                    ' 35 months and 3,500; the charge is then the remaining 8,500 of a 12,000
                    ' base, so the accumulated total reaches the full base.
                    decDepAnt = intMesesDif * decDepMes
                    ' diferente de 0 - si el activo es un inmueble
                    If intStaDepInm > 0 Then
                        decDepCnt = (decPreCom * decPdepInm / 100) - decDepAnt
                        decDepAcum = decPreCom * decPdepInm / 100
                    Else
                        decDepCnt = decPreCom - decDepAnt
                        decDepAcum = decPreCom
                    End If
                    decPorDep = 0
                    decDepFis = decDepCnt * decFactor
                Else
                    If modAno = datFecAdq.Year.ToString Then
                        ' In the acquisition year the cut is that same year's December 31; in any
                        ' later year it is the previous year's.
                        datFecDepAnt = datFecAdq.Year.ToString + ",12,31"
                    Else
                        datFecDepAnt = CStr(CDbl(modAno) - 1) + ",12,31"
                    End If
                    intMesesDif = DateDiff(DateInterval.Month, datFecAdq, datFecDepAnt)
                    ' para el caso de que un activo que haya llegado a la mitad de su depreciación se doble en su mantenimiento el siguiente ejercicio
                    ' los meses por depreciar deben ser calculados para recalcular la depreciación al doble de la cuota mensual.
                    intMesesPorDep = intMesesAdepTot - intMesesDif
                    decDepAnt = intMesesDif * decDepMes
                    ' intMesesDif is reused to count months from acquisition to datFecDep, which
                    ' this routine reads but never sets.
                    intMesesDif = DateDiff(DateInterval.Month, datFecAdq, datFecDep)
                    'calulando la depreciación anual en el mismo ejercicio en que se adquirió, en proporción a los meses del año que estuvo en uso.
                    If datFecBaj.Year < datFecDep.Year Then
                        ' diferente de 0 - si el activo es un inmueble
                        If intStaDepInm > 0 Then
                            ' Disposal happened in a year before datFecDep, so the asset is
                            ' treated as fully depreciated, as in the past-life branch.
                            decDepCnt = decPreCom * decPdepInm / 100
                        Else
                            decDepCnt = decPreCom
                        End If
                        decDepAnt = decDepCnt
                        decDepMes = 0
                        decDepCnt = 0
                        decDepAcum = decDepAnt
                        decPorDep = 0
                        decDepFis = 0
                    Else
                        ' The year's charge is capped at 12 months. For example, acquired April
                        ' with datFecDep in December of the same year gives 8 months; in later
                        ' years the count exceeds 12, so a full year is charged.
                        If intMesesDif > 12 Then
                            intMesesAdep = 12
                        Else
                            intMesesAdep = intMesesDif
                        End If
                        decDepCnt = intMesesAdep * decDepMes
                        decDepAcum = decDepAnt + decDepCnt
                        ' diferente de 0 - si el activo es un inmueble
                        If intStaDepInm > 0 Then
                            ' The remaining value is the base less the accumulated total.
                            decPorDep = decPreCom * decPdepInm / 100 - decDepAcum
                        Else
                            decPorDep = decPreCom - decDepAcum
                        End If
                        ' The tax figure is this year's charge scaled by decFactor.
                        decDepFis = decDepCnt * decFactor
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Computes the figures for the operating month of modAno. Unlike the annual routine it does
    ''' not check strStaAct and does not set decDepFis. intMesesAdepTot must hold the life in months
    ''' on entry.
    ''' </summary>
    Private Sub Activo_Mensual()
        ' diferente de 0 - si el activo es un inmueble
        If intStaDepInm > 0 Then
            decDepCnt = decPreCom * decPdepInm / 100
        Else
            decDepCnt = decPreCom * (decPdep / 100)
        End If
        decDepMes = decDepCnt / 12
        intMes = CInt(modMesOpe)
        ' Calcular_UltDia runs after intMes is set and before modDia is read into the date.
        Calcular_UltDia()
        ' The text "YYYY, M, D" is converted to a date when assigned to datFecDep.
        datFecDep = modAno + ", " + CStr(intMes) + ", " + modDia
        'calulando la depreciación en meses, para saber los meses con depreciación del mismo año en que se adquirió.
        intMesesDif = DateDiff(DateInterval.Month, datFecAdq, datFecDep)
        datFecDepTot = datFecAdq.AddMonths(intMesesAdepTot)
        'cuando el ejercicio anterior:
        If datFecDep < datFecAdq Then
            ' The processing date is before acquisition, so all figures are zero. decDepMes keeps
            ' the monthly amount computed above.
            decDepAnt = 0
            decDepCnt = 0
            decDepAcum = 0
            decPorDep = 0
        ElseIf datFecDep > datFecDepTot Then
            ' diferente de 0 - si el activo es un inmueble
            If intStaDepInm > 0 Then
                ' The processing date is past the end of the asset's life, so the full base counts
                ' as prior depreciation and there is no charge.
                decDepCnt = decPreCom * decPdepInm / 100
            Else
                decDepCnt = decPreCom
            End If
            decDepAnt = decDepCnt
            decDepCnt = 0
            decDepAcum = decDepAnt
            decPorDep = 0
        Else
            ' The dates are turned into yyyymm text with a zero-padded month, so a plain string
            ' comparison orders them by year and then month, e.g. "202403" sorts before "202411".
            strFecBaj = datFecBaj.Year.ToString + StrDup(2 - Len(datFecBaj.Month.ToString.Trim), "0") + datFecBaj.Month.ToString.Trim
            strFecDep = datFecDep.Year.ToString + StrDup(2 - Len(datFecDep.Month.ToString.Trim), "0") + datFecDep.Month.ToString.Trim
            'cuando el activo se da de baja y se llega a su último ejercicio
            If strFecBaj < strFecDep Then
                ' diferente de 0 - si el activo es un inmueble
                If intStaDepInm > 0 Then
                    ' The asset was disposed of in an earlier month than the one processed, so it
                    ' is treated as fully depreciated with no charge.
                    decDepCnt = decPreCom * decPdepInm / 100
                Else
                    decDepCnt = decPreCom
                End If
                decDepAnt = decDepCnt
                decDepCnt = 0
                decDepAcum = decDepAnt
                decPorDep = 0
            Else
                ' Prior depreciation counts months up to the previous month. For example, acquired
                ' January with June processed gives DateDiff 4 to May, so 4 times the monthly
                ' amount. Zero or negative counts, such as an asset bought this month, give zero.
                datFecDepAnt = datFecDep.AddMonths(-1)
                intMesesDif = DateDiff(DateInterval.Month, datFecAdq, datFecDepAnt)
                If intMesesDif <= 0 Then
                    decDepAnt = 0
                Else
                    decDepAnt = intMesesDif * decDepMes
                End If
                strFecAdq = datFecAdq.Year.ToString + StrDup(2 - Len(datFecAdq.Month.ToString.Trim), "0") + datFecAdq.Month.ToString.Trim
                'cuando el mes y ejercicio del proceso es el mismo que la fecha de baja y se adquirió en el mismo mes y ejercicio 
                ' entonces no genera depreciación
                If strFecBaj > strFecDep Then
                    ' Disposal comes after this month, so one monthly amount is charged, except in
                    ' the acquisition month itself. Zeroing decDepMes there also changes what
                    ' later readers of that field see.
                    If strFecAdq = strFecDep Then decDepMes = 0
                    decDepCnt = decDepMes
                    decDepAcum = decDepAnt + decDepCnt
                    ' diferente de 0 - si el activo es un inmueble
                    If intStaDepInm > 0 Then
                        decPorDep = decPreCom * decPdepInm / 100 - decDepAcum
                    Else
                        decPorDep = decPreCom - decDepAcum
                    End If
                Else
                    ' This is the disposal month, so the charge is whatever part of the base
                    ' remains after prior depreciation. That brings the accumulated total to the
                    ' full base and leaves nothing remaining.
                    decDepCnt = decDepMes
                    ' diferente de 0 - si el activo es un inmueble
                    If intStaDepInm > 0 Then
                        decDepCnt = (decPreCom * decPdepInm / 100) - decDepAnt
                        decDepAcum = decPreCom * decPdepInm / 100
                    Else
                        decDepCnt = decPreCom - decDepAnt
                        decDepAcum = decPreCom
                    End If
                    decPorDep = 0
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads the ActTab row keyed by strCveAno and takes the column whose ordinal matches the month
    ''' code. For example, "01" reads column 1 and "12" reads column 12. A failed read of that
    ''' column, or an unknown month code, gives 0. If no row exists, decInpc keeps its previous
    ''' value. Other errors are shown in a message box, and the Finally block releases the command,
    ''' adapter, reader and connection on every path.
    ''' </summary>
    Private Sub Asignar_Inpc()
        Try
            strDesc = ""
            cnnBDDes.ConnectionString = modstrcnnBDAct
            cnnBDDes.Open()
            ' The key is passed through PreparaStr and concatenated into the SQL text.
            strDes = "SELECT * FROM ActTab WHERE ActTab_Cve = " & PreparaStr(strCveAno)
            cmdDes = New SqlCommand(strDes, cnnBDDes)
            dapDes.SelectCommand = New SqlCommand(strDes, cnnBDDes)
            darDes = cmdDes.ExecuteReader
            If darDes.HasRows Then
                If darDes.Read Then
                    Select Case strCveMes
                        Case "01"
                            Try
                                decInpc = darDes.GetDecimal(1)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case "02"
                            Try
                                decInpc = darDes.GetDecimal(2)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case "03"
                            Try
                                decInpc = darDes.GetDecimal(3)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case "04"
                            Try
                                decInpc = darDes.GetDecimal(4)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case "05"
                            Try
                                decInpc = darDes.GetDecimal(5)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case "06"
                            Try
                                decInpc = darDes.GetDecimal(6)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case "07"
                            Try
                                decInpc = darDes.GetDecimal(7)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case "08"
                            Try
                                decInpc = darDes.GetDecimal(8)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case "09"
                            Try
                                decInpc = darDes.GetDecimal(9)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case "10"
                            Try
                                decInpc = darDes.GetDecimal(10)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case "11"
                            Try
                                decInpc = darDes.GetDecimal(11)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case "12"
                            Try
                                decInpc = darDes.GetDecimal(12)
                            Catch ex As Exception
                                decInpc = 0
                            End Try
                        Case Else
                            decInpc = 0
                    End Select
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdDes IsNot Nothing Then cmdDes.Dispose()
            dapDes.Dispose()
            If darDes IsNot Nothing Then darDes.Close()
            cnnBDDes.Close()
            cnnBDDes.Dispose()
        End Try
    End Sub

#End Region

#Region " Cargar_Polizas_Excelt-xt "
    ''' <summary>
    ''' Shows PBar1 with a range from 0 to intMax and a step of 1, so intMax must be set before this
    ''' is called.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Loads parameter record "0001" from CntPrm. Column 1 becomes the operating month padded to
    ''' two digits, e.g. "3" becomes "03". If that read fails, or the value is longer than two
    ''' characters so that StrDup throws, the current month is used instead. bolExisteRegistro turns
    ''' true only when column 2 is read into modVecAud.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr("0001")
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modMesOpe = darCnt.GetString(1).Trim
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
                    Catch ex As Exception
                        modMesOpe = StrDup(2 - Len(Today.Month.ToString.Trim), "0") & Today.Month.ToString.Trim
                    End Try
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdCnt IsNot Nothing Then cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
#End Region

#Region " Importar Arch. TXT "
    ''' <summary>
    ''' Deletes any previous error file and ignores failures such as the file not existing. It then
    ''' lets the user pick a text file; the file is opened only to confirm it can be opened and is
    ''' closed straight away, keeping its path in strTxt.
    ''' </summary>
    Private Sub mnImpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnImpTxt.Click
        Try
            Kill(strPathArchErr)
        Catch ex As Exception
        End Try
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPathDocs
        opfExplorador.Filter = "txt files (*.txt)|*.txt|All files (*.txt)|*.txt"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog = DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()
            If Not (stmRuta Is Nothing) Then
                strTxt = opfExplorador.FileName.Trim
                stmRuta.Close()
                Cursor.Current = Cursors.WaitCursor
                ' Calcular_registros fills intKP and intKM, the entry and movement counts shown in
                ' the confirmation message.
                Calcular_registros()
                Cursor.Current = Cursors.Default
                Respuesta = MessageBox.Show("Desea registrar las pólizas que contiene el archivo " & Chr(13) & strTxt & " ?" & Chr(13) & "Total: " & intKP.ToString & " Pólizas y " & intKM.ToString & " Movimientos " & Chr(13) & Chr(13) & "Este proceso:" & Chr(13) & "1. Valida pólizas (Tipo P):" & Chr(13) & _
                "     -  Que exista el tipo de póliza," & Chr(13) & _
                "     -  Que la fecha sea del año y mes autorizado," & Chr(13) & _
                "     -  Que la póliza esté cuadrada." & Chr(13) & _
                "2. Valida movimientos (Tipo M):" & Chr(13) & _
                "     -  Que exista la cuenta contable," & Chr(13) & _
                "     -  Que la cuenta contable sea de último nivel," & Chr(13) & _
                "     -  Que el Uuid no esté asignado." & Chr(13) & _
                "3. Lee el archivo seleccionado y registra " & Chr(13) & _
                "     automáticamente todas la pólizas." & Chr(13) & _
                "4. Borra el archivo seleccionado. " & Chr(13) & Chr(13) & "Confirmar...", "Importación de pólizas...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Respuesta = vbYes Then
                    ' Character 25 of modVecCnt chooses between the two validate-and-register
                    ' variants. Any other value runs neither, and bolErr then keeps whatever value
                    ' it already held.
                    Select Case Mid(modVecCnt, 25, 1)
                        Case "0"
                            Validar_Archivo()
                        Case "1"
                            Validar_Archivo2()
                    End Select
                    ' When validation finds errors nothing is registered: the error file is
                    ' displayed and then deleted.
                    If bolErr Then
                        Beep()
                        MessageBox.Show("Las pólizas del archivo seleccionado no fueron registradas." & Chr(13) & "El archivo contiene " & intErr.ToString & " registros con error.", "Error en archivo a importar...", MessageBoxButtons.OK)
                        Exhibe_ArchivoErr()
                        Try
                            Kill(strPathArchErr)
                        Catch ex As Exception
                        End Try
                    Else
                        ' bolImpPol, and bolRegCdx for the second variant, are set only for the
                        ' duration of the registration call.
                        bolImpPol = True
                        Select Case Mid(modVecCnt, 25, 1)
                            Case "0"
                                Registrar_Polizas()
                            Case "1"
                                bolRegCdx = True
                                Registrar_Polizas2()
                                bolRegCdx = False
                        End Select
                        bolImpPol = False
                    End If
                End If
            End If
        End If
    End Sub
#End Region


End Class
End Namespace
