' Shows a per-account balance list from a stored procedure, lets the user narrow it to a range of
' four-digit accounts, and builds a twelve-month report for each listed account on a background
' worker. On load, Exhibe_grid fills davCdx, Calcular_Col1y2 nets each row's debit and credit
' pairs by the account's nature, and Calcula_total sums the six amount columns into labels. The
' report button loads vwLim into davCdx2, and Bw1_DoWork walks the filtered davCdx. For each
' account it reads the nature, then for each month queries vwPolCdx sums and appends one row to
' davCdx2. The calculation passes its state through form fields, so the nature must be read before
' the month loop and month 1 must run before months 2 to 12. On success davCdx2 reaches the report
' form through modDataView.
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_LibroMayor
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each helper query has its own connection. The report loop opens cnnBDCntSum, cnnBDCntCdx2
    ''' and cnnBDCntNat once and reuses them for every account and month.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCntPol As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cnnBDCntNat As New SqlConnection
    Dim cnnBDCntCdx2 As New SqlConnection
    Dim cnnBDCntCdx3 As New SqlConnection
    Dim cnnBDCntSum As New SqlConnection
    '**** grid_BalCom *****
    Dim dapCdx As New SqlDataAdapter
    ''' <summary>
    ''' dasCdx and davCdx hold the balance rows. davCdx is the view that the grid, the range filter,
    ''' the totals and the report loop all read.
    ''' </summary>
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable

    '**** idem_BalCom******
    Dim dapCdx2 As New SqlDataAdapter
    ''' <summary>
    ''' davCdx2 is the output view: Grabar_EnGrid appends one row to it per account per month.
    ''' </summary>
    Dim dasCdx2 As New DataSet
    Dim cmdCdx2 As New SqlCommand
    Dim strCdx2 As String
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable

    '**** baldet ************
    Dim dapCdx3 As New SqlDataAdapter
    Dim dasCdx3 As New DataSet
    Dim cmdCdx3 As New SqlCommand
    Dim strCdx3 As String
    Dim davCdx3 As New DataView
    Dim datCdx3 As New DataTable

    '***** Leer poliza *****
    Dim dapPol As New SqlDataAdapter
    Dim cmdPol As New SqlCommand
    Dim darPol As SqlDataReader
    Dim strPol As String

    '***** leer naturaleza de la cuenta *****
    Dim dapNat As New SqlDataAdapter
    Dim cmdNat As New SqlCommand
    Dim darNat As SqlDataReader
    Dim strNat As String
    '*****
    Dim strSum As String
    '**************************
    '***** Llenar datos *******
    Dim cmdSum As New SqlCommand
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim dapDatos As New SqlDataAdapter
    '*** nombre de cuenta ****
    Dim cmdNomCta As New SqlCommand
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad
    Dim dr1, dr2 As DataRow
    Dim strFiltro, strFilNombre As String
    Dim strCtaX As String
    ''' <summary>
    ''' The six amounts of the adjustment account's row, captured after netting by Calcular_Col1y2.
    ''' Exhibe_grid uses them to decide whether that row is dropped.
    ''' </summary>
    Dim decDeb1X, decHab1X As Decimal
    Dim decDeb2X, decHab2X As Decimal
    Dim decDeb3X, decHab3X As Decimal
    Dim decCar1, decAbo1 As Decimal
    Dim decCar3, decAbo3 As Decimal
    ''' <summary>
    ''' intI and intM are fields, so every loop in the form counts with the same variables. A method
    ''' called inside one of these loops must not loop on them itself.
    ''' </summary>
    Dim intReg, intI, intM, intMax, intMes, intCon As Integer
    Dim bolExisteCtaAju As Boolean
    Dim bolExisteCta As Boolean
    Dim decDeb1, decDeb2, decDeb3 As Decimal
    Dim decHab1, decHab2, decHab3 As Decimal
    ''' <summary>
    ''' decSal, decCarAant and decAboAant carry over from one month to the next within an account,
    ''' which is why months must be processed in order 1 to 12.
    ''' </summary>
    Dim decSalI, decCar, decAbo, decSal, decCarA, decAboA, decSum As Decimal
    Dim decSalIni, decAboAant, decCarAant As Decimal
    Dim strCta, strNomCta, strMes, strNomMes, strCvePol As String
    Dim strFechaG, strNatCta, strCtaM123, strFilMay As String
    Dim datFec As Date
    Dim bLoad As Boolean = True
    Dim Respuesta As Object

    ''' <summary>
    ''' The range is cleared before the grid is loaded so that no filter is applied while
    ''' Calcular_Col1y2 and Calcula_total walk the rows.
    ''' </summary>
    Private Sub frmCnt_LibroMayor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        bLoad = True
        Inicializar_Filtros()
        bLoad = False
        ' Calcula_total reads davCdx, so it must run after Exhibe_grid has filled the view.
        Exhibe_grid()
        Calcula_total()
        Tool_tips()
        dtpFecImp.Text = Today.ToShortDateString
        modStrSort = ""
        lblNomMes.Text = modNomMes
        txtMay1.Focus()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Button 2 clears both bounds, and the empty filter brings back all rows. Button 4 starts
        ' the report.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Inicializar_Filtros()
                Procesa_grid()
                txtMay1.Focus()
                Cursor.Current = Cursors.Default
            Case 4
                If Bw1.IsBusy Then Exit Sub
                ' vwLim is loaded into davCdx2 on the UI thread before the worker starts, so the
                ' worker only appends rows. The progress maximum equals the row count because the
                ' worker reports the account index, not a percentage.
                Exhibir_EnGrid()
                intMax = davCdx.Count
                Parametros_ProgressBar()
                btnCancelar.Visible = True
                Bw1.WorkerReportsProgress = True
                Bw1.WorkerSupportsCancellation = True
                ' The toolbar and range boxes stay disabled until RunWorkerCompleted, so the
                ' filter on davCdx cannot change while the worker reads it by position.
                tbaPrincipal.Enabled = False
                txtMay1.Enabled = False
                txtMay2.Enabled = False
                Bw1.RunWorkerAsync()
        End Select
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Procesa_grid()
    End Sub
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, _
         grdCdx.CurrentCellChanged
        If Not grdCdx.CurrentRowIndex = -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCdx.DataSource = davCdx
        If Not grdCdx.CurrentRowIndex = -1 Then
            grdCdx.Select(0)
        End If
    End Sub
    Private Sub Ejecuta_Proceso()
        ' Both bounds are compared as quoted strings, for example "(aCta >= '1100' AND aCta <=
        ' '1200')". This orders correctly because KeyDown pads entries to four digits.
        strFilMay = "(aCta >= " & PreparaStr(txtMay1.Text) & " AND aCta <= " & PreparaStr(txtMay2.Text) & ")"
        strFiltro = ""
        ' The filter only takes effect when both bounds are filled. Otherwise the empty filter
        ' shows every row.
        If Not txtMay1.Text = "" AndAlso Not txtMay2.Text = "" Then
            strFiltro = strFilMay
        End If
        davCdx.RowFilter = strFiltro
        lblReg.Text = davCdx.Count.ToString
    End Sub
    Private Sub Inactivar_campos()
        grdCdx.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub
    Private Sub Inicializar_Filtros()
        txtMay1.Text = ""
        txtMay2.Text = ""
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCdx, "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_grid()
        Try
            '******** CONEXION A LA BD *********
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            '***********************************
            If Val(modMesOpe) = 1 Then
                strCdx = "EXEC sp_BalCom01 "
            Else
                modMes2 = modMesOpe - 1
                strCdx = "EXEC sp_BalCom @MesOpe, @Mes2"
            End If
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            If Not Val(modMesOpe) = 1 Then
                dapCdx.SelectCommand.Parameters.AddWithValue("@MesOpe", ValorParam(modMesOpe))
                dapCdx.SelectCommand.Parameters.AddWithValue("@Mes2", ValorParam(modMes2))
            End If
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "grdCdx")
            datCdx = dasCdx.Tables("grdCdx")
            modMgeCtaAju = ""
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView
                grdCdx.DataSource = davCdx
                ' Calcular_Col1y2 needs the grid bound to the view, because it moves
                ' grdCdx.CurrentRowIndex to the adjustment account's row.
                Calcular_Col1y2()
                davCdx = New DataView
                davCdx = dasCdx.Tables("grdCdx").DefaultView
                grdCdx.DataSource = davCdx
                If bolExisteCtaAju Then
                    ' If every amount of the adjustment account is zero, the row at the grid's
                    ' current position is deleted. That position was set from a table index, which
                    ' matches the view only because nothing is filtered or sorted yet. Otherwise a
                    ' note shows the first four characters of modCtaAju.
                    If decDeb1X = 0 And decHab1X = 0 And decDeb2X = 0 And decHab2X = 0 And decDeb3X = 0 And decHab3X = 0 Then
                        davCdx.Delete(grdCdx.CurrentRowIndex)
                        grdCdx.DataSource = davCdx
                        modMgeCtaAju = ""
                    Else
                        modMgeCtaAju = "NOTA: La Balanza incluye Cuenta de Ajuste " & Mid(modCtaAju, 1, 4)
                    End If
                    lblMsgCtaAju.Text = modMgeCtaAju
                End If
                If Not grdCdx.CurrentRowIndex = -1 Then
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposal and closing run whether or not the fill failed. The row count below is
            ' shown from whatever view davCdx holds at that point.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub
    ''' <summary>
    ''' Reads rows by table position while counting through the view. The two agree because this
    ''' runs before any filter or sort is applied.
    ''' </summary>
    Private Sub Calcular_Col1y2()
        '**********************************
        bolExisteCtaAju = False
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("grdCdx").Rows(intI)
                Try
                    strCtaX = dr1.Item("aCta")
                    strNat = dr1.Item("aNat")
                    decCar1 = dr1.Item("aDeb1")
                    decAbo1 = dr1.Item("aHab1")
                    decCar3 = dr1.Item("aDeb3")
                    decAbo3 = dr1.Item("aHab3")
                    ' Nature 0 keeps the net amount on the debit side: aDeb1 500 and aHab1 200
                    ' become aDeb1 300 and aHab1 0. Nature 1 keeps it on the credit side, so the
                    ' same row becomes aDeb1 0 and aHab1 -300. Any other nature leaves the row as
                    ' read. Columns 2 are never netted.
                    Select Case Val(strNat)
                        Case 0
                            dr1.Item("aDeb1") = decCar1 - decAbo1
                            dr1.Item("aHab1") = 0
                            dr1.Item("aDeb3") = decCar3 - decAbo3
                            dr1.Item("aHab3") = 0
                        Case 1
                            dr1.Item("aDeb1") = 0
                            dr1.Item("aHab1") = decAbo1 - decCar1
                            dr1.Item("aDeb3") = 0
                            dr1.Item("aHab3") = decAbo3 - decCar3
                    End Select

                    ' The account is matched against the first four characters of modCtaAju. If
                    ' several rows match, the last one's amounts and position are kept.
                    If strCtaX.Trim = Mid(modCtaAju, 1, 4) Then
                        grdCdx.CurrentRowIndex = intI
                        decDeb1X = dr1.Item("aDeb1")
                        decHab1X = dr1.Item("aHab1")
                        decDeb2X = dr1.Item("aDeb2")
                        decHab2X = dr1.Item("aHab2")
                        decDeb3X = dr1.Item("aDeb3")
                        decHab3X = dr1.Item("aHab3")
                        bolExisteCtaAju = True
                    End If

                Catch ec As Exception
                    ' A failing row, such as one with a null amount, is reported and the loop
                    ' moves on to the next row.
                    MessageBox.Show(ec.Message)
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next intI
    End Sub
    ''' <summary>
    ''' Sums the six amount columns over the view's rows by moving the grid's current row to each
    ''' one. It is called only from Load, so the labels show totals for the unfiltered list.
    ''' </summary>
    Private Sub Calcula_total()
        decDeb1 = 0
        decHab1 = 0
        decDeb2 = 0
        decHab2 = 0
        decDeb3 = 0
        decHab3 = 0
        intReg = davCdx.Count.ToString
        For intI = 1 To intReg
            grdCdx.CurrentRowIndex = intI - 1
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            decDeb1 += CType(davCdx(grdCdx.CurrentRowIndex).Item("aDeb1"), Decimal)
            decHab1 += CType(davCdx(grdCdx.CurrentRowIndex).Item("aHab1"), Decimal)
            decDeb2 += CType(davCdx(grdCdx.CurrentRowIndex).Item("aDeb2"), Decimal)
            decHab2 += CType(davCdx(grdCdx.CurrentRowIndex).Item("aHab2"), Decimal)
            decDeb3 += CType(davCdx(grdCdx.CurrentRowIndex).Item("aDeb3"), Decimal)
            decHab3 += CType(davCdx(grdCdx.CurrentRowIndex).Item("aHab3"), Decimal)
        Next intI
        ' The format adds thousands separators and two decimals: 1234567.5 shows as
        ' "1,234,567.50". An empty view shows 0.00 in every label.
        lblDeb1.Text = Format(decDeb1, "#,##0.00")
        lblHab1.Text = Format(decHab1, "#,##0.00")
        lblDeb2.Text = Format(decDeb2, "#,##0.00")
        lblHab2.Text = Format(decHab2, "#,##0.00")
        lblDeb3.Text = Format(decDeb3, "#,##0.00")
        lblHab3.Text = Format(decHab3, "#,##0.00")
        If Not grdCdx.CurrentRowIndex = -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Turns text into an SQL literal. A blank value becomes the bare word NULL. Other values are
    ''' trimmed, their single quotes doubled, and wrapped in quotes, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        ' --- Localiza las comillas sencillas y las dobla:
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim + "'"
        End If
    End Function
    ''' <summary>
    ''' A blank value becomes DBNull so that the parameter is sent as SQL NULL. Any other value is
    ''' sent trimmed.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        ' --- Valor para parametro de comando (vacio = NULL):
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function
    ''' <summary>
    ''' Same per-account, per-month loop as Bw1_DoWork, but it runs on the UI thread and locates
    ''' each account through the grid's current row.
    ''' </summary>
    Private Sub Libro_Mayor()
        Cursor.Current = Cursors.WaitCursor
        '********************************************************
        cnnBDCntSum.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum.Open()
        '**** Catalogo de cuentas *****
        cnnBDCntCdx2.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx2.Open()
        '*** conexion a la BD *********
        cnnBDCntNat.ConnectionString = modstrcnnBDCnt
        cnnBDCntNat.Open()
        '******************************

        For intI = 0 To davCdx.Count - 1
            grdCdx.CurrentRowIndex = intI
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            Try
                strCta = davCdx(grdCdx.CurrentRowIndex).Item("aCta")
            Catch ex11 As Exception
                strCta = ""
            End Try

            Try
                strNomCta = davCdx(grdCdx.CurrentRowIndex).Item("aNom").Trim
            Catch ex111 As Exception
                strNomCta = ""
            End Try

            Leer_Naturaleza()
            For intM = 1 To 12
                ' Two-digit month code: 3 gives "03" and 11 gives "11".
                strMes = StrDup(2 - Len(intM.ToString.Trim), "0") & intM.ToString.Trim
                intMes = intM
                Asignar_NomMes()
                Calcular_Saldos()
                Grabar_EnGrid()
            Next intM
        Next intI
        cnnBDCntSum.Close()
        cnnBDCntSum.Dispose()
        cnnBDCntCdx2.Close()
        cnnBDCntCdx2.Dispose()
        cnnBDCntNat.Close()
        cnnBDCntNat.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Exhibir_EnGrid()
        Try
            ' Clearing first keeps rows from an earlier report out of this one. The rows of vwLim
            ' are then loaded into tabCdx2 as the base of the output.
            dasCdx2.Clear()
            cnnBDCntCdx2.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx2.Open()
            strCdx2 = "SELECT * FROM vwLim"
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCntCdx2)
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx2.Close()
            cnnBDCntCdx2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Month 1 sets the opening balance from "PA" entries. Each month's balance is the previous one
    ''' plus that month's movements, debits minus credits for nature 0 and the reverse for nature 1.
    ''' For example, opening 1000, January debits 300 and credits 100 give 1200. February debits 50
    ''' and credits 400 then give 850, with year-to-date debits 350 and credits 500.
    ''' </summary>
    Private Sub Calcular_Saldos()
        Select Case intMes
            Case 1
                Calcular_SaldoInicial()
                ' decSalI is only set in month 1, so the rows for months 2 to 12 carry the same
                ' opening balance.
                decSalI = decSum
                Calcular_Car()
                decCar = decSum
                Calcular_Abo()
                decAbo = decSum
                Select Case strNatCta
                    Case 0
                        decSal = decSalI + decCar - decAbo
                    Case 1
                        decSal = decSalI + decAbo - decCar
                End Select
                decCarA = decCar
                decAboA = decAbo
                decCarAant = decCarA
                decAboAant = decAboA
            Case 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12
                Calcular_Car()
                decCar = decSum
                Calcular_Abo()
                decAbo = decSum
                Select Case strNatCta
                    Case "0"
                        decSal = decSal + decCar - decAbo
                    Case "1"
                        decSal = decSal + decAbo - decCar
                End Select
                decCarA = decCarAant + decCar
                decAboA = decAboAant + decAbo
                decCarAant = decCarA
                decAboAant = decAboA
        End Select
    End Sub

    ''' <summary>
    ''' Sums all-date entries whose key starts with "PA" for the account's first four characters.
    ''' Nature 0 adds debits and nature 1 adds credits.
    ''' </summary>
    Private Sub Calcular_SaldoInicial()
        Select Case strNatCta
            Case "0"
                strSum = "SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta,4) = @Cta AND LEFT(aCve,2) = " & PreparaStr("PA")
            Case "1"
                strSum = "SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta,4) = @Cta AND LEFT(aCve,2) = " & PreparaStr("PA")
        End Select
        Calcular_Sum()
    End Sub
    Private Sub Calcular_Car()
        ' The month's charges are debits in that calendar month, excluding "PA" entries.
        ' Calcular_Abo does the same for credits.
        strSum = "SELECT SUM(aDeb) FROM vwPolCdx WHERE LEFT(aCta,4) = @Cta AND MONTH(aFec) = @Mes AND LEFT(aCve,2) <> " & PreparaStr("PA")
        Calcular_Sum()
    End Sub
    Private Sub Calcular_Abo()
        strSum = "SELECT SUM(aHab) FROM vwPolCdx WHERE LEFT(aCta,4) = @Cta AND MONTH(aFec) = @Mes AND LEFT(aCve,2) <> " & PreparaStr("PA")
        Calcular_Sum()
    End Sub
    Private Sub Grabar_EnGrid()
        Try
            Dim drDatos As DataRowView
            ' AddNew followed by EndEdit commits one row into tabCdx2. N accounts therefore
            ' produce 12N rows after the vwLim rows. The column names must exist in vwLim's
            ' schema.
            drDatos = davCdx2.AddNew()
            drDatos.BeginEdit()
            drDatos.Item("aCta") = strCta
            drDatos.Item("aNomCta") = strNomCta
            drDatos.Item("aMes") = strMes
            drDatos.Item("aNomMes") = strNomMes
            drDatos.Item("aSalI") = decSalI
            drDatos.Item("aCar") = decCar
            drDatos.Item("aAbo") = decAbo
            drDatos.Item("aSal") = decSal
            drDatos.Item("aCarA") = decCarA
            drDatos.Item("aAboA") = decAboA
            drDatos.EndEdit()
        Catch Ex1 As Exception
            MessageBox.Show(Ex1.Message.ToString)
        End Try
    End Sub

    Private Sub Asignar_NomMes()
        ' Reads intM rather than intMes. The two are equal inside both month loops.
        Select Case intM
            Case 1 : strNomMes = "Enero"
            Case 2 : strNomMes = "Febrero"
            Case 3 : strNomMes = "Marzo"
            Case 4 : strNomMes = "Abril"
            Case 5 : strNomMes = "Mayo"
            Case 6 : strNomMes = "Junio"
            Case 7 : strNomMes = "Julio"
            Case 8 : strNomMes = "Agosto"
            Case 9 : strNomMes = "Septiembre"
            Case 10 : strNomMes = "Octubre"
            Case 11 : strNomMes = "Noviembre"
            Case 12 : strNomMes = "Diciembre"
        End Select
    End Sub

    Private Sub Calcular_Sum()
        ' Needs cnnBDCntSum already open. @Mes is added to every query, including the
        ' opening-balance one that does not use it.
        cmdSum = New SqlCommand(strSum, cnnBDCntSum)
        cmdSum.Parameters.AddWithValue("@Cta", ValorParam(strCta))
        cmdSum.Parameters.AddWithValue("@Mes", intMes)
        Try
            ' SUM over no rows returns DBNull, whose conversion to Decimal throws
            ' InvalidCastException. That exception is turned into 0, so accounts with no movements
            ' get zero amounts.
            decSum = cmdSum.ExecuteScalar
        Catch ex As InvalidCastException
            decSum = 0
        End Try

    End Sub

    Private Sub Parametros_ProgressBar()
        Cursor.Current = Cursors.WaitCursor
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    Private Sub Leer_poliza()
        ' datFec starts as today and is replaced by column 4 of the first matching CntPol row. A
        ' null or non-date value falls back to today.
        datFec = Today.Date
        Try
            strPol = "SELECT * FROM CntPol WHERE CntPol_Clave = @Clave"
            cmdPol = New SqlCommand(strPol, cnnBDCntPol)
            cmdPol.Parameters.AddWithValue("@Clave", ValorParam(strCvePol))
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDCntPol)
            darPol = cmdPol.ExecuteReader
            If darPol.HasRows = True AndAlso darPol.Read = True Then
                Try
                    datFec = darPol.GetDateTime(4)
                Catch ex11 As Exception
                    datFec = Today.Date
                End Try
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPol.Dispose()
            dapPol.Dispose()
            If darPol IsNot Nothing Then darPol.Close()
        End Try
    End Sub

    Private Sub Leer_Naturaleza()
        ' Defaults to nature "0". Otherwise it takes column 3 of the first CntCat row whose first
        ' four key characters match the account.
        strNatCta = "0"
        Try
            strNat = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,4)= @Cta"
            cmdNat = New SqlCommand(strNat, cnnBDCntNat)
            cmdNat.Parameters.AddWithValue("@Cta", ValorParam(strCta))
            dapNat.SelectCommand = New SqlCommand(strNat, cnnBDCntNat)
            darNat = cmdNat.ExecuteReader
            If darNat.HasRows = True AndAlso darNat.Read = True Then
                Try
                    strNatCta = darNat.GetString(3)
                Catch ex11 As Exception
                    strNatCta = "0"
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNat.Dispose()
            dapNat.Dispose()
            ' The reader is closed here because cnnBDCntNat is reused for the next account, and a
            ' connection can have only one open reader.
            If darNat IsNot Nothing Then darNat.Close()
        End Try
    End Sub

    Private Sub txtMay1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMay1.TextChanged
        ' The lookup runs only once the text reaches MaxLength. strNomCta carries the command text
        ' into Leer_NomCta, and the same field holds the account name during the report loop.
        If Len(txtMay1.Text) = txtMay1.MaxLength Then
            strCtaContab = txtMay1.Text
            strNomCta = "EXEC sp_NomMayor @Cta"
            Leer_NomCta()
            If bolExisteCta = False Then
                Beep()
                ErrorProv.SetError(txtMay1, _
                    "No existe la cuenta")
                txtMay1.Focus()
            Else
                ErrorProv.SetError(txtMay1, "")
                ' When the account exists, the range filter is reapplied and focus moves on to the
                ' upper bound.
                Procesa_grid()
                txtMay2.Focus()
            End If
        End If
    End Sub
    Private Sub txtMay1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMay1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtMay1.Text) Then
                ' Enter or Down pads the entry with leading zeros to four digits, so "12" becomes
                ' "0012". The changed text raises TextChanged and its lookup.
                txtMay1.Text = StrDup(4 - Len(txtMay1.Text), "0") & txtMay1.Text
            Else
                txtMay1.Focus()
            End If
        End If
    End Sub
    Private Sub txtMay1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMay1.KeyPress
        If e.KeyChar = Char.Parse(ChrW(Keys.Return)) Or e.KeyChar = Char.Parse(ChrW(Keys.Tab)) Or e.KeyChar = Char.Parse(ChrW(Keys.Escape)) Then
            ' Enter, Tab and Escape are swallowed. Digits and control keys such as Backspace pass
            ' through, and every other character is dropped.
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtMay2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMay2.TextChanged
        ' Looks up the upper-bound account once it is full length and, if found, reapplies the
        ' range filter. Focus stays on txtMay2 either way.
        If Len(txtMay2.Text) = txtMay2.MaxLength Then
            strCtaContab = txtMay2.Text
            strNomCta = "EXEC sp_NomMayor @Cta"
            Leer_NomCta()
            If bolExisteCta = False Then
                Beep()
                ErrorProv.SetError(txtMay1, _
                    "No existe la cuenta")
                txtMay2.Focus()
            Else
                Procesa_grid()
                ErrorProv.SetError(txtMay1, "")
                txtMay2.Focus()
            End If
        End If
    End Sub
    Private Sub txtMay2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMay2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtMay2.Text) Then
                txtMay2.Text = StrDup(4 - Len(txtMay2.Text), "0") & txtMay2.Text
            Else
                txtMay2.Focus()
            End If
        End If
    End Sub
    Private Sub txtMay2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMay2.KeyPress
        If e.KeyChar = Char.Parse(ChrW(Keys.Return)) Or e.KeyChar = Char.Parse(ChrW(Keys.Tab)) Or e.KeyChar = Char.Parse(ChrW(Keys.Escape)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub Leer_NomCta()
        ' bolExisteCta becomes True when the account has a name; the name is kept in strCtaM123.
        bolExisteCta = False
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            ' Runs whatever command text is in strNomCta against its own connection, which is
            ' opened and closed on every call.
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            cmdNomCta.Parameters.AddWithValue("@Cta", ValorParam(strCtaContab))
            strCtaM123 = cmdNomCta.ExecuteScalar
            bolExisteCta = strCtaM123 <> Nothing
        Catch ex1 As Exception
            MessageBox.Show(ex1.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    Private Sub ConsultarMayoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarMayoresToolStripMenuItem.Click
        ' mTipCon is 1 only while the account lookup dialog is open. A chosen key has its first
        ' four characters put into txtMay1, which raises that box's lookup.
        mTipCon = 1
        Dim frmConCta As New frmCnt_ConsultaCuentas
        frmConCta.ShowDialog()
        frmConCta.Dispose()
        mTipCon = 0
        If modClaveCnt = "" Then
            txtMay1.Focus()
        Else
            txtMay1.Text = Mid(modClaveCnt, 1, 4)
        End If
    End Sub
    Private Sub ConsultarMayoresToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarMayoresToolStripMenuItem1.Click
        mTipCon = 1
        Dim frmConCta As New frmCnt_ConsultaCuentas
        frmConCta.ShowDialog()
        frmConCta.Dispose()
        mTipCon = 0
        If modClaveCnt = "" Then
            txtMay2.Focus()
        Else
            ' Same as the txtMay1 lookup, but the chosen key fills the upper bound.
            txtMay2.Text = Mid(modClaveCnt, 1, 4)
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' This only requests cancellation. DoWork checks for it at the start of each account, so
        ' the current account's twelve months finish first.
        Bw1.CancelAsync()
    End Sub

    Private Sub Bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        ' Report settings read by the report form. modFecSta is a blank when the chosen print date
        ' is today and "f" otherwise.
        mTipRep = 2
        modRep = 10
        modFecImp = dtpFecImp.Value.ToShortDateString
        If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
            modFecSta = " "
        Else
            modFecSta = "f"
        End If
        Cursor.Current = Cursors.WaitCursor
        '**************************************************
        cnnBDCntSum.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum.Open()
        '**** Catalogo de cuentas *****
        cnnBDCntCdx2.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx2.Open()
        '*** conexion a la BD *********
        cnnBDCntNat.ConnectionString = modstrcnnBDCnt
        cnnBDCntNat.Open()
        '******************************
        For intI = 0 To davCdx.Count - 1
            If Bw1.CancellationPending Then
                e.Cancel = True
                Exit For
            End If
            Bw1.ReportProgress(intI)
            ' The account is read from the view by position: the grid is left to the UI thread
            ' (under Mono, moving it from this thread hangs the program).
            Try
                strCta = davCdx(intI).Item("aCta")
            Catch x As Exception
                strCta = ""
            End Try

            Try
                strNomCta = davCdx(intI).Item("aNom").Trim
            Catch y As Exception
                strNomCta = ""
            End Try

            Leer_Naturaleza()
            For intM = 1 To 12
                strMes = StrDup(2 - Len(intM.ToString.Trim), "0") & intM.ToString.Trim
                intMes = intM
                Asignar_NomMes()
                Calcular_Saldos()
                Grabar_EnGrid()
            Next intM
        Next intI
        ' These closes are reached only when the loop ends, normally or by cancellation. If an
        ' exception escapes, RunWorkerCompleted closes the connections instead.
        cnnBDCntSum.Close()
        cnnBDCntSum.Dispose()
        cnnBDCntCdx2.Close()
        cnnBDCntCdx2.Dispose()
        cnnBDCntNat.Close()
        cnnBDCntNat.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        ' The value is the account index, which stays below the bar's maximum, the row count.
        PBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        tbaPrincipal.Enabled = True
        txtMay1.Enabled = True
        txtMay2.Enabled = True
        ' A cancelled run clears the range, so the full list comes back, and hides the progress
        ' controls.
        If e.Cancelled Then
            Inicializar_Filtros()
            Procesa_grid()
            txtMay1.Focus()
            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf e.Error IsNot Nothing Then
            cnnBDCntSum.Close()
            cnnBDCntCdx2.Close()
            cnnBDCntNat.Close()
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else
            ' A successful run hands the output view to the report form, shows it modally and then
            ' records the report in the security log.
            modDataView = davCdx2
            frmImpCatalogo.ShowDialog()
            strTipo = "R"
            strActividad = "Reporte: " & "Libro Mayor "
            Registra_seguridad()
            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
        End If
        ' The bar is reset to zero after every run, whether it succeeded, was cancelled or failed.
        PBar1.Value = 0
    End Sub

End Class
End Namespace
