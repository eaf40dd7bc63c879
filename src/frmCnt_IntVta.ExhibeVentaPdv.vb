' Builds a sales summary on this form from the point-of-sale database and writes it into the
' lblImp labels as formatted amounts. Exhibe_ventaPdv is the driver. It loads the supercategory
' names, totals the subtotal and tax, and splits sales by the first digit of the PLU. It then
' groups those splits into classes through modVecSup and shows the payment-method totals and the
' derived tax lines. Leer_Dav and Cargar_Sup run the SQL already stored in the shared strPlu2 or
' strPlu field, so that string must be set before each call. Their rows come back through the
' davPlu2 or davPlu field. Leer_Prm reads a parameter row into strVecSup.
Namespace TeldeLio
Partial Public Class frmCnt_IntVta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The label texts are only rewritten when there is a sale. With a zero total,
    ''' Inicia_camposCalcular runs again and a message is shown instead.
    ''' </summary>
    Private Sub Exhibe_ventaPdv()
        Inicia_camposCalcular()
        Obtener_nombres_supercategoriasPdv()
        ' cnnBDSum is opened once and shared by both scalar queries. The outer Finally closes it
        ' whatever path the method takes, while Leer_Dav opens its own connection on each call.
        cnnBDSum.ConnectionString = modstrcnnBDPdv2
        cnnBDSum.Open()
        Try

        strSum = "SELECT SUM(PdvCta_SubCalc) AS aSub, PdvCta_Fwd AS aFwd, PdvCta_Sta AS aSta FROM   PdvCta GROUP BY PdvCta_Fwd, PdvCta_Sta HAVING (NOT (PdvCta_Fwd = 'f')) AND (PdvCta_Sta = '0')"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            ' ExecuteScalar returns the first column of the first group that passes the HAVING
            ' filter. With no matching rows it returns Nothing rather than DBNull, and
            ' CType(Nothing, Decimal) gives 0, so both the empty and the NULL cases end as 0.
            Dim objNumTmp As Object = cmdSum.ExecuteScalar
            If IsDBNull(objNumTmp) Then
                decTotal = 0
            Else
                decTotal = CType(objNumTmp, Decimal)
            End If
        Catch exc As Exception
            decTotal = 0
        End Try

        strSum = "SELECT SUM(PdvCta_IvaCalc) AS aSub, PdvCta_Fwd AS aFwd, PdvCta_Sta AS aSta FROM   PdvCta GROUP BY PdvCta_Fwd, PdvCta_Sta HAVING (NOT (PdvCta_Fwd = 'f')) AND (PdvCta_Sta = '0')"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim objNumTmp As Object = cmdSum.ExecuteScalar
            If IsDBNull(objNumTmp) Then
                decIva = 0
            Else
                decIva = CType(objNumTmp, Decimal)
            End If
        Catch exc As Exception
            decIva = 0
        End Try

        ' A zero subtotal is treated as no sales. That covers no rows, a NULL sum and a failed
        ' query alike, and every label is left as Inicia_camposCalcular set it.
        If decTotal = 0 Then
            Inicia_camposCalcular()
            strMensaje = "No tiene venta registrada "
            MessageBox.Show(strMensaje, "Comunicación remota", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            decTotalIva = decTotal + decIva

            ' Supercategories are keyed by the digits 1 to 8. Each pass sums PdvCdx_Sub for PLUs
            ' whose first character is that digit, leaving out rows marked 'V' or 'f'.
            intI = 1
            Do While intI <= 8
                strPlu2 = "SELECT SUBSTRING(PdvCdx_Plu, 1, 1) AS aPlu, PdvCdx_Vod AS aVod, PdvCdx_Fwd AS aFwd, " & _
                "SUM(PdvCdx_Sub) AS aSub FROM  PdvCdx GROUP BY PdvCdx_Vod, PdvCdx_Fwd, SUBSTRING(PdvCdx_Plu, 1, 1) " & _
                "HAVING (NOT (PdvCdx_Vod = 'V')) AND (NOT (PdvCdx_Fwd = 'f')) AND (SUBSTRING(PdvCdx_Plu, 1, 1) = " + PreparaStr(intI.ToString) + ")"

                Leer_Dav()
                Try
                    ' If the group has no rows, or Leer_Dav failed and left an empty view,
                    ' davPlu2(0) throws and the total falls to 0.
                    decTotalSup(intI) = davPlu2(0).Item("aSub")
                Catch exc As Exception
                    decTotalSup(intI) = 0
                End Try
                If Not decTotalSup(intI) = 0 Then
                    ' The net amount is the gross divided by one plus the rate. Example: a gross
                    ' of 116 with decIvaPor at 0.16 gives 100. The same value is shown on the
                    ' label below.
                    modImpIntVta(intI) = decTotalSup(intI) / (1 + decIvaPor)
                Else
                    modImpIntVta(intI) = 0
                End If

                lblTit(intI).Text = strSupT(intI).ToString
                If Not decTotalSup(intI) = 0 Then
                    lblImp(intI).Text = Format(decTotalSup(intI) / (1 + decIvaPor), "#,##0.00")
                Else
                    lblImp(intI).Text = ""
                End If
                intI = intI + 1
            Loop

            If Not decTotal = 0 Then
                ' lblImp(9) holds the pre-tax subtotal from PdvCta, not the sum of the eight
                ' supercategory lines.
                lblImp(9).Text = Format(decTotal, "#,##0.00")
            Else
                lblImp(9).Text = ""
            End If


            intSup = 1
            Do While intSup <= 8
                Try
                    ' Each character of modVecSup names the class for the supercategory at that
                    ' position. Example: if the third character is "2", supercategory 3's gross is
                    ' added to decTip(2). A character that is not a digit, or a position past the
                    ' string's end, falls back to class 4.
                    intCla = CType(Mid(modVecSup, intSup, 1), Int32)
                Catch exc As Exception
                    intCla = 4
                End Try
                decTip(intCla) = decTip(intCla) + decTotalSup(intSup)
                intSup = intSup + 1
            Loop

            intI = 0
            ' Only classes 0 to 4 are shown, in lblImp(10) to lblImp(14), as net amounts. A digit
            ' from 5 to 9 in modVecSup is accumulated but not displayed.
            Do While intI <= 4
                If Not decTip(intI) = 0 Then
                    lblImp(intI + 10).Text = Format(decTip(intI) / (1 + decIvaPor), "#,##0.00")
                Else
                    lblImp(intI + 10).Text = ""
                End If
                intI = intI + 1
            Loop

            'Total IVA
            If Not decIva = 0 Then
                lblImp(15).Text = Format(decIva, "#,##0.00")
            Else
                lblImp(15).Text = ""
            End If
            Try
                ' The total is rebuilt from the formatted label texts, so it adds the rounded
                ' values. An empty label fails the conversion and counts as 0.
                decTem = CType(lblImp(9).Text, Decimal)
            Catch exc As Exception
                decTem = 0
            End Try
            Try
                decTem2 = CType(lblImp(15).Text, Decimal)
            Catch exc As Exception
                decTem2 = 0
            End Try
            decTem = decTem + decTem2
            If Not decTem = 0 Then
                lblImp(16).Text = Format(decTem, "#,##0.00")
            Else
                lblImp(16).Text = ""
            End If

            decIva97 = 0
            decCam = 0
            ' One aggregate row is read over all of PdvCta with no filter, unlike the earlier
            ' sums. aEfeNet is net cash: column 91 plus change minus tips.
            strPlu2 = "SELECT SUM(PdvCta_91) AS a91, SUM(PdvCta_92) AS a92, SUM(PdvCta_93) AS a93, " & _
                      "SUM(PdvCta_94) AS a94, SUM(PdvCta_95) AS a95, SUM(PdvCta_96) AS a96, " & _
                      "SUM(PdvCta_97) AS a97, SUM(PdvCta_98) AS a98, " & _
                      "SUM(PdvCta_99) AS a99, SUM(PdvCta_Cam) AS aCam, " & _
                      "SUM(PdvCta_91 + PdvCta_Cam - PdvCta_Pro) AS aEfeNet, " & _
                      "SUM(PdvCta_Pro) AS aPro, SUM(PdvCta_SubCalc) AS aSub, " & _
                      "SUM(PdvCta_IvaCalc) AS aIva FROM PdvCta"

            Leer_Dav()

            Try
                decPropina = davPlu2(0).Item("aPro")
            Catch exc As Exception
                decPropina = 0
            End Try

            decEfeNet = 0
            decTarCre = 0
            decCorDsc = 0
            decCre = 0
            If davPlu2.Count > 0 Then
                intI = 1
                ' Slots 1 to 9 map to payment columns 91 to 99 and to lblImp(17) to lblImp(25).
                ' Slot 1 uses net cash instead of raw column 91. Slots 1 to 4 are also kept in
                ' named totals for the lines below.
                Do While intI <= 9
                    Select Case intI
                        Case 1
                            decTotalPago(intI) = davPlu2(0).Item("aEfeNet")
                            decEfeNet = decTotalPago(intI)
                        Case 2
                            decTotalPago(intI) = davPlu2(0).Item("a92")
                            decTarCre = decTotalPago(intI)
                        Case 3
                            decTotalPago(intI) = davPlu2(0).Item("a93")
                            decCre = decTotalPago(intI)
                        Case 4
                            decTotalPago(intI) = davPlu2(0).Item("a94")
                            decCorDsc = decTotalPago(intI)
                        Case 5
                            decTotalPago(intI) = davPlu2(0).Item("a95")
                        Case 6
                            decTotalPago(intI) = davPlu2(0).Item("a96")
                        Case 7
                            decTotalPago(intI) = davPlu2(0).Item("a97")
                        Case 8
                            decTotalPago(intI) = davPlu2(0).Item("a98")
                        Case 9
                            decTotalPago(intI) = davPlu2(0).Item("a99")
                    End Select

                    If Not decTotalPago(intI) = 0 Then
                        lblImp(intI + 16).Text = Format(decTotalPago(intI), "#,##0.00")
                    Else
                        lblImp(intI + 16).Text = ""
                    End If

                    intI = intI + 1
                Loop
            End If
            ' The Count check guards davPlu2(0), since an empty view would otherwise throw here.
            If davPlu2.Count > 0 Then decCambio = davPlu2(0).Item("aCam") Else decCambio = 0

            'Propina
            If Not decPropina = 0 Then
                lblImp(26).Text = Format(decPropina, "#,##0.00")
            Else
                lblImp(26).Text = ""
            End If
            '97
            If Not decIva97 = 0 Then
                lblImp(27).Text = Format(decIva97, "#,##0.00")
            Else
                lblImp(27).Text = ""
            End If

            'Efectivo Neto
            If Not decEfeNet = 0 Then
                lblImp(28).Text = Format(decEfeNet, "#,##0.00")
            Else
                lblImp(28).Text = ""
            End If
            'Tarjeta de Credito
            If Not decTarCre = 0 Then
                lblImp(29).Text = Format(decTarCre, "#,##0.00")
            Else
                lblImp(29).Text = ""
            End If
            'Corte por Descuentos
            If Not decCorDsc = 0 Then
                ' When modIva is "1", decIvaPor is used as a fraction. Otherwise modDecIva is read
                ' as a percentage. Example: with modDecIva at 16, a discount cut of 116 shows as
                ' 100.00.
                If modIva = "1" Then
                    lblImp(30).Text = Format(decCorDsc / (1 + decIvaPor), "#,##0.00")
                Else
                    lblImp(30).Text = Format(decCorDsc / (1 + (modDecIva / 100)), "#,##0.00")
                End If
            Else
                lblImp(30).Text = ""
            End If

            'Iva de Corte
            If modIva = "1" Then
                ' The tax is the gross minus its net. In the example above that is 116 − 100 =
                ' 16.00.
                decTem = decCorDsc - (decCorDsc / (1 + decIvaPor))
            Else
                decTem = decCorDsc - (decCorDsc / (1 + (modDecIva / 100)))
            End If
            If Not decTem = 0 Then
                lblImp(31).Text = Format(decTem, "#,##0.00")
            Else
                lblImp(31).Text = ""
            End If

            'Ingresos por Vta. Sin Credito
            If Not decEfeNet + decTarCre = 0 Then
                lblImp(32).Text = Format(decEfeNet + decTarCre, "#,##0.00")
            Else
                lblImp(32).Text = ""
            End If

            'Vta. de Credito
            If Not decCre = 0 Then
                lblImp(33).Text = Format(decCre, "#,##0.00")
            Else
                lblImp(33).Text = ""
            End If

            'Iva Vta Sin Credito
            If modIva = "1" Then
                ' When modIva is "1", decTem is the net amount and the label shows gross minus
                ' net. Example: 116 at 0.16 shows 16.00. In the other branch decTem is gross × (1
                ' − rate), so 116 at 16 shows 116 × 0.16 = 18.56.
                Try
                    decTem = (decEfeNet + decTarCre) / (1 + decIvaPor)
                Catch exc As Exception
                    decTem = 0
                End Try
            Else
                Try
                    decTem = (decEfeNet + decTarCre) * (1 - (modDecIva / 100))
                Catch exc As Exception
                    decTem = 0
                End Try
            End If
            If Not decTem = 0 Then
                lblImp(34).Text = Format((decEfeNet + decTarCre) - decTem, "#,##0.00")
            Else
                lblImp(34).Text = ""
            End If

            'Iva Vta de Credito
            If modIva = "1" Then
                Try
                    ' The same two formulas as above are applied to credit sales. A zero credit
                    ' total leaves lblImp(35) empty.
                    decTem = decCre / (1 + decIvaPor)
                Catch exc As Exception
                    decTem = 0
                End Try
            Else
                Try
                    decTem = decCre * (1 - (modDecIva / 100))
                Catch exc As Exception
                    decTem = 0
                End Try
            End If
            If Not decTem = 0 Then
                lblImp(35).Text = Format(decCre - decTem, "#,##0.00")
            Else
                lblImp(35).Text = ""
            End If

        End If

        Finally
            ' Closing and disposing here also covers the early message path and any exception not
            ' caught inside.
            cnnBDSum.Close()
            cnnBDSum.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' On failure the error is shown and davPlu2 is left as an empty view, so a caller reading
    ''' davPlu2(0) gets an exception rather than the previous query's rows. The rows stay readable after the
    ''' connection closes because Fill has copied them into the DataTable.
    ''' </summary>
    Private Sub Leer_Dav()
        Try
            cnnBDPlu2.ConnectionString = modstrcnnBDPdv2
            cnnBDPlu2.Open()
            ' Whatever SQL the caller last put into strPlu2 is run here, so each call must be
            ' preceded by building that string.
            dapPlu2.SelectCommand = New SqlClient.SqlCommand(strPlu2, cnnBDPlu2)
            dasPlu2 = New DataSet
            dapPlu2.Fill(dasPlu2, "tabPlu2")
            datPlu2 = dasPlu2.Tables("tabPlu2")
            If Not dasPlu2 Is Nothing Then
                davPlu2 = New DataView
                davPlu2 = dasPlu2.Tables("tabPlu2").DefaultView
            End If
        Catch ex As Exception
            davPlu2 = New DataView(New DataTable)
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu2.Dispose()
            dasPlu2.Dispose()
            cnnBDPlu2.Close()
            cnnBDPlu2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Names are stored by key, so key 1 goes to strSupT(1). Rows are read in key order, reading stops at the
    ''' first key above 8, and a non-numeric key counts as 0 and is stored in strSupT(0).
    ''' </summary>
    Private Sub Obtener_nombres_supercategoriasPdv()
        Cargar_Sup()
        For intI = 0 To davPlu.Count - 1
            Try
                intSup = davPlu(intI).Item("aCve")
            Catch exc As Exception
                intSup = 0
            End Try
            Try
                strDes = davPlu(intI).Item("aDes").Trim
            Catch exc As Exception
                strDes = ""
            End Try
            If intSup > 8 Then Exit For
            strSupT(intSup) = strDes
        Next
    End Sub

    ''' <summary>
    ''' Loads the supercategory names, meaning PLU keys exactly one character long, ordered by key,
    ''' into davPlu. On failure the error is shown and davPlu is not replaced, so it keeps whatever
    ''' view it held before.
    ''' </summary>
    Private Sub Cargar_Sup()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv2
            cnnBDPlu.Open()
            ' Len(PdvPlu_Cve) = 1 picks only the single-character keys, which are the same
            ' first-character values the sales loop groups by.
            strPlu = "SELECT PdvPlu_Cve AS aCve, PdvPlu_NomL AS aDes FROM   PdvPlu WHERE Len(PdvPlu_Cve) = " + PreparaStr(CStr(1)) + " ORDER BY PdvPlu_Cve"
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the parameter row with key "0001" through modstrcnnBDPdv, a different connection
    ''' string from the other methods. The text in column ordinal 18 is stored in strVecSup.
    ''' </summary>
    Private Sub Leer_Prm()
        Try
            ' The default is eight "4" characters, which send every supercategory to class 4. It
            ' stays in place when the row is missing or the query fails.
            strVecSup = StrDup(8, "4")
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " + PreparaStr("0001")
            cmdPlu = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read Then
                    Try
                        ' GetString throws when the column is NULL or not text, and the catch then
                        ' restores the eight-"4" default.
                        strVecSup = darPlu.GetString(18)
                    Catch ex As Exception
                        strVecSup = StrDup(8, "4")
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If Not cmdPlu Is Nothing Then cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

End Class
End Namespace
