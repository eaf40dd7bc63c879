' Builds and shows a sales summary on this form from totals held in form-level fields, plus the
' file and database chores around it. Crear_AscB runs an external export and copies a file in from
' the POS folder. Respalda_ventaAnterior and Restaura_PosB copy working files to and from
' "VA"-prefixed backups. Carga_lblTit and Carga_lblImp must run first: they bind the lblTit and
' lblImp slots to the form's labels, and every other routine writes through those slots.
' Calcula_registros sets intMax for Parametros_ProgressBar, and Carga_Titulos drives Leer_Registro
' through the shared intI and strI fields.
Namespace TeldeLio
Partial Public Class frmCnt_IntVta
    Inherits System.Windows.Forms.Form


#Region "PROCESOS GENERALES"
    ''' <summary>
    ''' Runs SNC_Export.exe hidden, then copies strPluToCsv from strPathPos into mstrPathCnt. A
    ''' failure to start or run the process is reported in a message box, but a failed copy is
    ''' silently ignored.
    ''' </summary>
    Private Sub Crear_AscB()
        ' The process is started by a relative file name, so the working directory set here
        ' decides where it is looked for.
        ChDir(mstrPathCnt) 'Para asegurar el try siguiente
        Try
            proLoc = New Process
            proLoc.StartInfo.FileName = "SNC_Export.exe"
            proLoc.StartInfo.Arguments = " XXX XXX -S POSB_CSV"
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            proLoc.Start()
            ' Blocks the UI thread until the export ends, so the copy below only runs after it.
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Try
            strFue = strPathPos & "\" & strPluToCsv
            strDes = mstrPathCnt & "\" & strPluToCsv
            ' A missing source or locked target throws here and is swallowed, leaving any earlier
            ' copy in mstrPathCnt untouched.
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies each "VA" backup back over its working file in mstrPathCnt. Each copy has its own
    ''' Try, so one missing backup does not stop the rest. strOrder1 is backed up by
    ''' Respalda_ventaAnterior but is not copied back here.
    ''' </summary>
    Private Sub Restaura_PosB()
        ChDir(mstrPathCnt) 'Para asegurar el try siguiente
        Try
            FileCopy("VA" & strPosb, strPosb)
        Catch ex As Exception
        End Try

        Try
            FileCopy("VA" & strPosbxxx, strPosbxxx)
        Catch ex As Exception
        End Try

        Try
            FileCopy("VA" & strPluToCsv, strPluToCsv)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Zeroes the sale accumulators and clears title and amount labels 1–8 with their supercategory
    ''' arrays. Labels 9 and above keep their text. The folio fields are reset as strings, with "1"
    ''' for strFolioSt.
    ''' </summary>
    Private Sub Inicia_camposCalcular()
        intLinea = 0
        decTotal = 0
        For intR = 1 To 5
            decTip(intR) = 0
        Next intR
        decSubtotal = 0
        decTotalx = 0
        decSubtotalx = 0
        intTotClientes = 0
        intTotCuentas = 0
        decCambio = 0
        decPropina = 0
        decPagos = 0
        decIva = 0
        decCancela = 0
        decAbierto = 0
        intTotPlus = 0
        strFolioDe = "0"
        strFolioA = "0"
        strFolioSt = "1"
        For intI = 1 To 8
            lblTit(intI).Text = ""
            lblImp(intI).Text = ""
            decTotalSup(intI) = 0
            decSupP(intI) = 0
            strSupT(intI) = ""
        Next intI
    End Sub
    ''' <summary>
    ''' Counts the lines of strOrder1 into intMax, the maximum used by Parametros_ProgressBar. A
    ''' missing file leaves the count at 0, and a read error keeps the lines counted so far.
    ''' </summary>
    Private Sub Calcula_registros()
        intReg = 0
        Try
            FileOpen(1, mstrPathCnt & "\" & strOrder1, OpenMode.Input)
            Do While Not EOF(1)
                strLinea = LineInput(1)
                intReg = intReg + 1
            Loop
        Catch ex As Exception

        Finally
            FileClose(1)
        End Try
        intMax = intReg
    End Sub
    ''' <summary>
    ''' Reads strPluToCsv and takes supercategory names from lines whose first five characters hold
    ''' a number from 1 to 8. For example "00003 BEBIDAS" gives intK = 3, and characters 7–18,
    ''' trimmed, give strSupT(3) = "BEBIDAS".
    ''' </summary>
    Private Sub Obtener_nombres_supercategorias()
        Calcula_registros()
        Try
            FileOpen(1, mstrPathCnt & "\" & strPluToCsv, OpenMode.Input)
            Do While Not EOF(1)
                strLinea = LineInput(1)
                ' Val returns 0 for a non-numeric prefix, so such lines fall outside the 1–8 check
                ' and are skipped.
                intK = Val(Mid(strLinea, 1, 5))
                If (intK >= 1 And intK <= 8) Then
                    strSupT(intK) = Mid(strLinea, 7, 12).Trim
                End If
                ' intLinea counts every line read and is not reset here. Inicia_camposCalcular is
                ' where it returns to 0.
                intLinea = intLinea + 1
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            FileClose(1)
        End Try
    End Sub
    ''' <summary>
    ''' Depends on intMax from Calcula_registros. With Step 1, each PerformStep call advances the
    ''' bar by one record.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Treats the four characters of strB40 as base-40 digits, most significant first. Each digit
    ''' value is the character code minus that of "0". For example "0012" gives 0·64000 + 0·1600 +
    ''' 1·40 + 2 = 42, which becomes "000042".
    ''' </summary>
    Private Sub Convertir_Base40_a_Base10()
        decP4 = Asc(Mid(strB40, 1, 1)) - Asc("0")
        decP3 = Asc(Mid(strB40, 2, 1)) - Asc("0")
        decP2 = Asc(Mid(strB40, 3, 1)) - Asc("0")
        decP1 = Asc(Mid(strB40, 4, 1)) - Asc("0")
        decB10 = (decP1 * 1) + (decP2 * 40) + (decP3 * 40 * 40) + (decP4 * 40 * 40 * 40)
        ' Implicit Decimal-to-String conversion; the left zero padding below then brings it to six
        ' characters.
        strB10 = decB10
        strB10 = StrDup(6 - Len(strB10), "0") & strB10 ' Delante de la izquierda de strB10 se agrega el conjunto de ceros que la haga longitud de 6
    End Sub
    Private Sub Exhibe_venta()
        If decTotal = 0 Then
            Inicia_camposCalcular()

            strMensaje = "No tiene venta registrada "
            MessageBox.Show(strMensaje, "Comunicación remota", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            decTotalIva = decTotal + decIva
            For intI = 1 To 8
                lblTit(intI).Text = strSupT(intI).ToString
                If decTotalSup(intI) <> 0 Then
                    lblImp(intI).Text = Format(decTotalSup(intI) / (1 + decIvaPor), "#,##0.00")
                Else
                    lblImp(intI).Text = ""
                End If
            Next intI
            'Exhibicion de totales
            If decTotal <> 0 Then
                lblImp(9).Text = Format(decTotal / (1 + decIvaPor), "#,##0.00")
            Else
                lblImp(9).Text = ""
            End If
            If decTip(1) <> 0 Then
                lblImp(10).Text = Format(decTip(1) / (1 + decIvaPor), "#,##0.00")
            Else
                lblImp(10).Text = ""
            End If
            If decTip(2) <> 0 Then
                lblImp(11).Text = Format(decTip(2) / (1 + decIvaPor), "#,##0.00")
            Else
                lblImp(11).Text = ""
            End If
            If decTip(3) <> 0 Then
                lblImp(12).Text = Format(decTip(3) / (1 + decIvaPor), "#,##0.00")
            Else
                lblImp(12).Text = ""
            End If
            If decTip(4) <> 0 Then
                lblImp(13).Text = Format(decTip(4) / (1 + decIvaPor), "#,##0.00")
            Else
                lblImp(13).Text = ""
            End If
            If decTip(5) <> 0 Then
                lblImp(14).Text = Format(decTip(5) / (1 + decIvaPor), "#,##0.00")
            Else
                lblImp(14).Text = ""
            End If
            ' When modIva is "1", decIva is recomputed as the tax included in decTotal: 116 − 100
            ' = 16. Otherwise the accumulated decIva is kept. Any failure here sets it to 0.
            If modIva = "1" Then
                Try
                    decIva = decTotal - (decTotal / (1 + decIvaPor))
                Catch ex As Exception
                    decIva = 0
                End Try
            End If

            If decIva <> 0 Then
                lblImp(15).Text = Format(decIva, "#,##0.00")
            Else
                lblImp(15).Text = ""
            End If


            ' Reads back the text already formatted to two decimals. A blank label cannot convert,
            ' so it counts as 0.
            Try
                decTem = lblImp(9).Text
            Catch ex As Exception
                decTem = 0
            End Try

            Try
                decTem2 = lblImp(15).Text
            Catch ex As Exception
                decTem2 = 0
            End Try

            ' Gross sale equals the displayed net plus the displayed tax, for example 100.00 +
            ' 16.00 = 116.00.
            decTem = decTem + decTem2

            If decTem <> 0 Then
                lblImp(16).Text = Format(decTem, "#,##0.00")
            Else
                lblImp(16).Text = ""
            End If
            ' Payment types 1–9 go to labels 17–25. Payment 7 (label 23) alone is shown net of
            ' tax, and the absolute value of its tax goes into decIva97. Label 27 shows that value
            ' even when it is 0.00.
            decIva97 = 0
            For intI = 1 To 9
                intJ = intI + 16
                If decTotalPago(intI) <> 0 Then
                    lblImp(intJ).Text = Format(decTotalPago(intI), "#,##0.00")
                    If intJ = 23 Then
                        lblImp(intJ).Text = Format(Math.Abs(decTotalPago(intI) / (1 + decIvaPor)), "#,##0.00")
                        decIva97 = Math.Abs(decTotalPago(intI) - (decTotalPago(intI) / (1 + decIvaPor)))
                    End If
                Else
                    lblImp(intJ).Text = ""
                End If
                ' decPagos is added to, not reset, in this loop. Inicia_camposCalcular is where it
                ' is set to zero.
                decPagos = decPagos + decTotalPago(intI)
            Next intI
            If decPropina <> 0 Then
                lblImp(26).Text = Format(decPropina, "#,##0.00")
            Else
                lblImp(26).Text = ""
            End If
            lblImp(27).Text = Format(decIva97, "#,##0.00")
            ' Label 28 is payment 1 plus change minus tip, for example 300 + 20 − 30 = 290.
            If (decTotalPago(1) + decCambio) - decPropina <> 0 Then
                lblImp(28).Text = Format((decTotalPago(1) + decCambio) - decPropina, "#,##0.00")
            Else
                lblImp(28).Text = ""
            End If
            ' Label 29 is label 28's value plus payments 2 and 8.
            If ((decTotalPago(1) + decCambio) + decTotalPago(2) - decPropina) + decTotalPago(8) <> 0 Then
                lblImp(29).Text = Format(((decTotalPago(1) + decCambio) + decTotalPago(2) - decPropina) + decTotalPago(8), "#,##0.00")
            Else
                lblImp(29).Text = ""
            End If
            ' Payment 4 is shown net of tax. It uses decIvaPor when modIva is "1"; otherwise
            ' modDecIva is read as a percentage, so 16 divides by 1.16.
            If decTotalPago(4) <> 0 Then
                If modIva = "1" Then
                    lblImp(30).Text = Format(decTotalPago(4) / (1 + decIvaPor), "#,##0.00")
                Else
                    lblImp(30).Text = Format((decTotalPago(4) / (1 + (modDecIva / 100))), "#,##0.00")
                End If
            Else
                lblImp(30).Text = ""
            End If

            ' The tax portion of payment 4, computed with the same rate choice and shown in label
            ' 31.
            If modIva = "1" Then
                decTem = decTotalPago(4) - (decTotalPago(4) / (1 + decIvaPor))
            Else
                decTem = decTotalPago(4) - (decTotalPago(4) / (1 + (modDecIva / 100)))
            End If

            If decTem <> 0 Then
                lblImp(31).Text = Format(decTem, "#,##0.00")
            Else
                lblImp(31).Text = ""
            End If

            ' Label 32 is the total less payment 3, and label 33 is payment 3 itself.
            If decTotal - decTotalPago(3) <> 0 Then
                lblImp(32).Text = Format(decTotal - decTotalPago(3), "#,##0.00")
            Else
                lblImp(32).Text = ""
            End If
            If decTotalPago(3) <> 0 Then
                lblImp(33).Text = Format(decTotalPago(3), "#,##0.00")
            Else
                lblImp(33).Text = ""
            End If

            ' The tax on label 32 is taken out of the amount when modIva is "1". Otherwise it is
            ' added on top, so 100.00 · 16/100 gives 16.00. A blank label fails CDec and gives 0.
            If modIva = "1" Then
                Try
                    decTem = CDec(lblImp(32).Text) - (CDec(lblImp(32).Text) / (1 + decIvaPor))
                Catch ex As Exception
                    decTem = 0
                End Try
            Else
                Try
                    decTem = CDec(lblImp(32).Text) * (modDecIva / 100)
                Catch ex As Exception
                    decTem = 0
                End Try
            End If

            If decTem <> 0 Then
                lblImp(34).Text = Format(decTem, "#,##0.00")
            Else
                lblImp(34).Text = ""
            End If
            ' Same tax rule, applied to label 33 for label 35.
            If modIva = "1" Then
                Try
                    decTem = CDec(lblImp(33).Text) - (CDec(lblImp(33).Text) / (1 + decIvaPor))
                Catch ex As Exception
                    decTem = 0
                End Try
            Else
                Try
                    decTem = CDec(lblImp(33).Text) * (modDecIva / 100)
                Catch ex As Exception
                    decTem = 0
                End Try
            End If

            If decTem <> 0 Then
                lblImp(35).Text = Format(decTem, "#,##0.00")
            Else
                lblImp(35).Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rounds the accumulators to four decimals with Math.Round's default to-even rule at
    ''' midpoints. Of decTotalPago, only slot 4 is rounded.
    ''' </summary>
    Private Sub Redondear()
        decTotal = Math.Round(decTotal, 4)
        For intR = 1 To 5
            decTip(intR) = Math.Round(decTip(intR), 4)
        Next intR
        decIva = Math.Round(decIva, 4)
        decAbierto = Math.Round(decAbierto, 4)
        decTotalPago(4) = Math.Round(decTotalPago(4), 4)
        decCancela = Math.Round(decCancela, 4)
        decPropina = Math.Round(decPropina, 4)
    End Sub
    ''' <summary>
    ''' Copies the four working files to "VA"-prefixed copies in mstrPathCnt, overwriting older
    ''' backups. Each copy fails independently and silently.
    ''' </summary>
    Private Sub Respalda_ventaAnterior()
        ChDir(mstrPathCnt) 'Para asegurar el try siguiente
        Try
            FileCopy(strPosb, "VA" & strPosb)
        Catch ex As Exception
        End Try

        Try
            FileCopy(strPosbxxx, "VA" & strPosbxxx)
        Catch ex As Exception
        End Try

        Try
            FileCopy(strOrder1, "VA" & strOrder1)
        Catch ex As Exception
        End Try
        Try
            FileCopy(strPluToCsv, "VA" & strPluToCsv)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Calls Leer_Registro once per index from 1 to intMaxCon, with strI set to the index as two
    ''' digits, for example "07". bolError is cleared first so each run reports at most one database
    ''' error.
    ''' </summary>
    Private Sub Carga_Titulos()
        'Carga PLU
        intP = 0
        bolError = False
        For intI = 1 To intMaxCon
            strI = Format(intI, "00")
            Leer_Registro()
        Next
    End Sub
    ''' <summary>
    ''' Opens the connection for each record, reads the CntVta row whose CntVta_Num matches strI,
    ''' and puts column 1 in title label intI. For rows above 35 it also puts column 2 into lblPlu
    ''' and PluC, and sets PluI to 0.
    ''' </summary>
    Private Sub Leer_Registro()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' The SQL text is built by concatenation, with the number passed through PreparaStr.
            strPrm = "SELECT * FROM CntVta WHERE CntVta_Num = " & PreparaStr(strI)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    'Registro económico
                    Try
                        lblTit(intI).Text = darCnt.GetString(1).Trim
                    Catch ex As Exception
                        lblTit(intI).Text = ""
                    End Try
                    ' Indexes 36–55 are the PLU rows in the label map set by Carga_lblTit.
                    If intI > 35 Then
                        Try
                            lblPlu(intI).Text = darCnt.GetString(2).Trim
                            PluC(intI) = lblPlu(intI).Text
                            PluI(intI) = 0
                        Catch ex As Exception
                            lblPlu(intI).Text = ""
                        End Try
                    End If 'Fin de validacion de PLU
                End If
            End If
        Catch ex As Exception
            ' Only the first failure of the loop is shown.
            If Not bolError Then
                bolError = True
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Finally
            ' Everything is closed and disposed on each call, because the same connection field is
            ' opened again for the next record. The connection string is set again before each
            ' Open.
            If cmdCnt IsNot Nothing Then cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs whatever statement is in strDatos as a non-query on its own connection. Errors are
    ''' shown with their Err number and description.
    ''' </summary>
    Private Sub Actualiza_datos()
        'Actualiza datos privados requeridos, segun correspondan : PLUS y supers
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Zeroes the payment slots 1–9, the supercategory slots 1–8 and the PLU slots 1–55.
    ''' </summary>
    Private Sub Inicializar_variables()
        'Inicializar datos monetarios
        For intI = 1 To 9
            decTotalPago(intI) = 0
            decTotalLoc(intI) = 0
        Next
        For intI = 1 To 8
            decTotalSup(intI) = 0
            decSupP(intI) = 0
        Next
        For intI = 1 To 55
            PluI(intI) = 0
            modImpIntVta(intI) = 0
        Next
    End Sub
    ''' <summary>
    ''' Limits the date picker to the calendar year in modAno.
    ''' </summary>
    Private Sub Rango_Fecha()
        dtpFecha.MinDate = New Date(modAno, 1, 1)
        dtpFecha.MaxDate = New Date(modAno, 12, 31)
    End Sub
    ''' <summary>
    ''' Binds title slots to the form labels: 1–8 supercategories, 9–16 totals, 17–25 payment types,
    ''' 26–35 complements and 36–55 PLUs. Exhibe_venta and Leer_Registro rely on this index map.
    ''' </summary>
    Private Sub Carga_lblTit()
        lblTit(1) = lblSup1T
        lblTit(2) = lblSup2T
        lblTit(3) = lblSup3T
        lblTit(4) = lblSup4T
        lblTit(5) = lblSup5T
        lblTit(6) = lblSup6T
        lblTit(7) = lblSup7T
        lblTit(8) = lblSup8T
        'Totales
        lblTit(9) = lblTotVtaT
        lblTit(10) = lblTip1T
        lblTit(11) = lblTip2T
        lblTit(12) = lblTip3T
        lblTit(13) = lblTip4T
        lblTit(14) = lblTip5T
        lblTit(15) = lblIvaT
        lblTit(16) = lblVtaBruT
        'Tipos de pago
        lblTit(17) = lbl91T
        lblTit(18) = lbl92T
        lblTit(19) = lbl93T
        lblTit(20) = lbl94T
        lblTit(21) = lbl95T
        lblTit(22) = lbl96T
        lblTit(23) = lbl97T
        lblTit(24) = lbl98T
        lblTit(25) = lbl99T
        'Complementos
        lblTit(26) = lblPropT
        lblTit(27) = lblCambT
        lblTit(28) = lblEfeNetT
        lblTit(29) = lblEfeTarT
        lblTit(30) = lblCorDesNetT
        lblTit(31) = lblIvaCorDesT
        lblTit(32) = lblVtaConT
        lblTit(33) = lblVtaCreT
        lblTit(34) = lblIvaConT
        lblTit(35) = lblIvaCreT
        lblTit(36) = lblPlu01T
        lblTit(37) = lblPlu02T
        lblTit(38) = lblPlu03T
        lblTit(39) = lblPlu04T
        lblTit(40) = lblPlu05T
        lblTit(41) = lblPlu06T
        lblTit(42) = lblPlu07T
        lblTit(43) = lblPlu08T
        lblTit(44) = lblPlu09T
        lblTit(45) = lblPlu10T
        lblTit(46) = lblPlu11T
        lblTit(47) = lblPlu12T
        lblTit(48) = lblPlu13T
        lblTit(49) = lblPlu14T
        lblTit(50) = lblPlu15T
        lblTit(51) = lblPlu16T
        lblTit(52) = lblPlu17T
        lblTit(53) = lblPlu18T
        lblTit(54) = lblPlu19T
        lblTit(55) = lblPlu20T
    End Sub
    ''' <summary>
    ''' Binds amount slots with the same index map as Carga_lblTit, so title slot n and amount slot
    ''' n describe the same line.
    ''' </summary>
    Private Sub Carga_lblImp()
        lblImp(1) = lblSup1
        lblImp(2) = lblSup2
        lblImp(3) = lblSup3
        lblImp(4) = lblSup4
        lblImp(5) = lblSup5
        lblImp(6) = lblSup6
        lblImp(7) = lblSup7
        lblImp(8) = lblSup8
        'Totales
        lblImp(9) = lblTotVta
        lblImp(10) = lblTip1
        lblImp(11) = lblTip2
        lblImp(12) = lblTip3
        lblImp(13) = lblTip4
        lblImp(14) = lblTip5
        lblImp(15) = lblIva
        lblImp(16) = lblVtaBru
        'Tipos de pago
        lblImp(17) = lbl91
        lblImp(18) = lbl92
        lblImp(19) = lbl93
        lblImp(20) = lbl94
        lblImp(21) = lbl95
        lblImp(22) = lbl96
        lblImp(23) = lbl97
        lblImp(24) = lbl98
        lblImp(25) = lbl99
        'Complementos
        lblImp(26) = lblProp
        lblImp(27) = lblCamb
        lblImp(28) = lblEfeNet
        lblImp(29) = lblEfeTar
        lblImp(30) = lblCorDesNet
        lblImp(31) = lblIvaCorDes
        lblImp(32) = lblVtaCon
        lblImp(33) = lblVtaCre
        lblImp(34) = lblIvaCon
        lblImp(35) = lblIvaCre
        lblImp(36) = lblPlu01
        lblImp(37) = lblPlu02
        lblImp(38) = lblPlu03
        lblImp(39) = lblPlu04
        lblImp(40) = lblPlu05
        lblImp(41) = lblPlu06
        lblImp(42) = lblPlu07
        lblImp(43) = lblPlu08
        lblImp(44) = lblPlu09
        lblImp(45) = lblPlu10
        lblImp(46) = lblPlu11
        lblImp(47) = lblPlu12
        lblImp(48) = lblPlu13
        lblImp(49) = lblPlu14
        lblImp(50) = lblPlu15
        lblImp(51) = lblPlu16
        lblImp(52) = lblPlu17
        lblImp(53) = lblPlu18
        lblImp(54) = lblPlu19
        lblImp(55) = lblPlu20
    End Sub
#End Region
End Class

End Namespace
