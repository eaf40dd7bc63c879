' Lists the custom report definitions read from vwRepCat, lets the user narrow them by title
' prefix, and prints the chosen one for the month picked in cmbMes. Printing loads the chosen
' report's rows from vwRep in aOrd order. A BackgroundWorker then walks those rows twice, first
' for the month and then for the year up to that month, filling aTot1 and aTot2 from debit and
' credit sums in vwDiaGrl. Row formulas read running subtotals that earlier rows stored in
' decSubTot, so row order matters. Values pass between the calculation methods through class
' fields, and module-level variables carry the selection, month and filled rows to the print form.
Imports System.ComponentModel
Namespace TeldeLio
''' <summary>
''' Results leave through module-level variables: modRepPer and modNomRepPer hold the selected
''' report, and modDataView holds the computed rows handed to frmCnt_ImpReportes.
''' </summary>
Public Class frmCnt_ImpRepPer2

#Region " Código generado por el Diseñador de Windows Forms "

#End Region

    ' Objeto de la clase de ExhibeLogo
    Private claExhibeLogo As New claseExhibeLogo

    'Declaración del objeto de conexión a la BDCnt
    Private cnnBDCnt As New SqlClient.SqlConnection
    ''' <summary>
    ''' Opened in Bw1_DoWork and closed in Bw1_RunWorkerCompleted; it carries every balance query of
    ''' Calcular_SaldosMes and Calcular_SaldosAcum.
    ''' </summary>
    Private cnnBDCntSum2 As New SqlClient.SqlConnection
    Private cnnBDCntCdx5 As New SqlClient.SqlConnection
    Private cnnBDCntTot As New SqlClient.SqlConnection
    Private cnnBDCntCdxRes As New SqlClient.SqlConnection

    Private dapRepPer As New SqlClient.SqlDataAdapter
    Private dasRepPer As New DataSet
    Private cmdRepPer As New SqlClient.SqlCommand
    Private strRepPer As String
    ''' <summary>
    ''' Default view of the vwRepCat table; its row filter and the grid sort decide which row
    ''' grdRepPer.CurrentRowIndex points to in Asigna_campos.
    ''' </summary>
    Private davRepPer As New DataView
    Private datRepPer As New DataTable

    Private dapCdxRes As New SqlClient.SqlDataAdapter
    Private cmdCdxRes As New SqlClient.SqlCommand
    Private dasCdxRes As New DataSet
    ''' <summary>
    ''' Holds the chosen report's rows; the worker writes aTot1 and aTot2 into them and the
    ''' completed handler hands the view to the print form.
    ''' </summary>
    Private davCdxRes As New DataView
    Private datCdxRes As New DataTable
    Private strCdxRes As String

    Private dapCdx5 As New SqlClient.SqlDataAdapter
    Private dasCdx5 As New DataSet
    Private davCdx5 As New DataView
    Private datCdx5 As New DataTable
    Private strCdx5 As String

    Private strSum2 As String
    Private cmdSum2 As New SqlClient.SqlCommand

    Private dapTot As New SqlClient.SqlDataAdapter
    Private dasTot As New DataSet
    Private cmdTot As New SqlClient.SqlCommand
    Private strTot As String
    Private davTot As New DataView
    Private datTot As New DataTable

    Private frmImpCatalogo As New frmCnt_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad

    Private strCtaContab As String
    Private bolExisteMay As Boolean
    Private bolExisteSubCta As Boolean
    Private decDebe As Decimal
    Private decHaber As Decimal

    Private strI As String
    Private intP As Integer
    Private intK As Integer
    Private decTot As Decimal
    Private decRes As Decimal
    Private decDeb As Decimal
    Private decHab As Decimal

    ''' <summary>
    ''' intI is the row index shared by both worker loops and Calcular_Saldos; intJ walks a formula,
    ''' intL is its length or term count, and intM is the sign, +1 or -1, applied to an account
    ''' balance.
    ''' </summary>
    Private intI As Integer
    Private intJ As Integer
    Private intM As Integer
    Private intL As Integer


    Private intMax As Integer
    Private intLen As Integer

    Private dr1 As DataRow
    Private dr2 As DataRow

    Private strCta1 As String
    Private strNom1 As String
    Private strTot1 As String

    Private strCta2 As String
    Private strNom2 As String
    Private strTot2 As String

    Private strCta As String
    Private strNom As String
    Private strCtaX As String
    Private strNumX As String

    Private strReg1 As String
    Private strReg2 As String
    Private strNum1 As String
    Private strNum2 As String
    Private strFor1 As String
    Private strFor2 As String

    Private strCtaMay As String
    Private strNomMay As String
    Private strNomSubCta As String
    Private strSig As String
    Private strSigA As String
    Private strSigS As String

    ''' <summary>
    ''' Running row totals keyed by the two-digit aNum1 row number, so slots 0 to 100 exist; a
    ''' larger row number raises an exception that Calcular_Saldos reports in a message box. The
    ''' array is never reset, and each pass overwrites a slot when it reaches the row that owns it.
    ''' </summary>
    Private decSubTot(100) As Decimal
    Private decRub(3) As Decimal
    Private decRubro As Decimal
    Private decSum As Decimal
    Private decSum2 As Decimal

    Private intSubTot As Integer = 0
    Private intCRI As Integer

    Private bolRegGrd As Boolean

    Private bolExiste As Boolean
    Private bolError As Boolean
    Private bolExisteRep As Boolean

    ''' <summary>
    ''' 1 makes the helpers compute month figures into aTot1, 2 makes them compute accumulated
    ''' figures into aTot2; any other value computes and stores nothing.
    ''' </summary>
    Private intPer As Integer
    Private strTemporal As String
    Private Respuesta As Object
    Private decFac As Decimal
    Private intPos As Integer
    Private strFiltro As String
    Private strFilNombre As String
    Private strMesOpe As String
    Private strMesOpeA As String
    Private strNomMesA As String
    Private strAnoA As String

    ''' <summary>
    ''' The report list is loaded before the month combo is set; the cmbMes index is the operating
    ''' month minus one, so month 3 selects the third item.
    ''' </summary>
    Private Sub frmCnt_ImpRepPer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' **** Fijar el Logo en la barra diagonal  ******************************
        ' *************************************************************************
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Clearing modRepPer means that closing the form without a double-click or a print leaves
        ' no report selected.
        modRepPer = ""

        Inicializar_filtros()
        strMesOpe = modMesOpe

        Exhibe_grid()
        Tool_tips()
        modStrSort = ""

        cmbMes.SelectedIndex = CInt(strMesOpe) - 1

        txtNombre.Focus()


    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are chosen by their position in tbaPrincipal: button 2 clears the title filter
        ' and button 4 prints the selected report.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            '-----------------------------------------------------------------------------
            Case 2 'Exhibe Todo
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
                '-----------------------------------------------------------------------------
            Case 4 'Imprimir

                ' Printing is refused while a calculation runs or when the grid row does not map
                ' to a row of davRepPer, since Asigna_campos indexes the view by that row.
                If Bw1.IsBusy OrElse grdRepPer.CurrentRowIndex < 0 OrElse grdRepPer.CurrentRowIndex >= davRepPer.Count Then Exit Select
                Cursor.Current = Cursors.WaitCursor
                ' The module month, month name and year are saved and then replaced by the combo
                ' selection; strMesOpe keeps the chosen month because the balance queries read it.
                strMesOpeA = modMesOpe
                strNomMesA = modNomMes
                strAnoA = modAno

                modMesOpe = (cmbMes.SelectedIndex() + 1).ToString
                strMesOpe = modMesOpe
                modNomMes = cmbMes.SelectedItem
                strAnoA = modAno

                modRep = 26

                Asigna_campos()
                ' Must follow Asigna_campos, because the rows it loads are those whose aRep
                ' matches modRepPer.
                Exhibe_RepCdx()

                ' The progress bar spans the row count; each pass reports row indexes 0 to
                ' count-1, so the bar fills once per pass.
                intMax = davCdxRes.Count

                Parametros_ProgressBar()

                '*********************************************
                btnCancelar.Visible = True

                Bw1.WorkerReportsProgress = True
                Bw1.WorkerSupportsCancellation = True



                Bw1.RunWorkerAsync()

                ' RunWorkerAsync returns at once, so these restores run while the worker is still
                ' calculating; the completed handler sets the module month again before printing.
                modMesOpe = strMesOpeA
                modNomMes = strNomMesA
                modAno = strAnoA

                '-----------------------------------------------------------------

                Cursor.Current = Cursors.Default

        End Select


    End Sub

    ''' <summary>
    ''' Each keystroke reapplies the title filter and selects the first remaining row.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub


    Private Sub grdRepPer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRepPer.Click, grdRepPer.CurrentCellChanged
        If grdRepPer.CurrentRowIndex <> -1 Then
            Me.grdRepPer.Select(Me.grdRepPer.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' A double-click returns the row's report through modRepPer and modNomRepPer and closes the
    ''' form without printing.
    ''' </summary>
    Private Sub grdRepPer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRepPer.DoubleClick
        If grdRepPer.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        grdRepPer.DataSource = davRepPer
        If grdRepPer.CurrentRowIndex <> -1 Then
            Me.grdRepPer.Select(0)
        End If

    End Sub

    Private Sub Ejecuta_Proceso()
        ' Matches titles that begin with the typed text: typing Ba gives (aTit LIKE 'Ba*').
        ' EscapaLike runs before PreparaStr, so quotes are doubled after the brackets are added.
        strFilNombre = "(aTit LIKE " + PreparaStr(EscapaLike(txtNombre.Text) + "*") + ")"
        strFiltro = ""
        ' An empty box leaves the filter empty so all rows show, and the filter built above is
        ' discarded.
        If Me.txtNombre.Text = "" Then
        Else : strFiltro = strFilNombre
        End If

        davRepPer.RowFilter = strFiltro

        ' lblReg shows the count left after filtering, and the filter is also copied to the
        ' module-level modStrFiltro.
        lblReg.Text = davRepPer.Count.ToString
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdRepPer.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    ''' <summary>
    ''' Reads from the view, not the table, so the index follows the current filter and sort;
    ''' modRepPer then drives the row query in Exhibe_RepCdx.
    ''' </summary>
    Private Sub Asigna_campos()

        modRepPer = davRepPer.Item(grdRepPer.CurrentRowIndex).Item("aRep").ToString.Trim
        modNomRepPer = davRepPer.Item(grdRepPer.CurrentRowIndex).Item("aTit").ToString.Trim

    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdRepPer, "Doble click en registro para insertar" & vbCr & "Click en columna para ordenar")

    End Sub

    ''' <summary>
    ''' Loads every vwRepCat row into the table grdRepPer and binds its default view. The adapter
    ''' and connection are released in Finally whether or not the fill succeeded, while the table
    ''' stays reachable through davRepPer.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try


            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strRepPer = "SELECT * FROM vwRepCat "


            dapRepPer.SelectCommand = New SqlClient.SqlCommand(strRepPer, cnnBDCnt)
            dasRepPer = New DataSet

            dapRepPer.Fill(dasRepPer, "grdRepPer")

            datRepPer = dasRepPer.Tables("grdRepPer")
            If dasRepPer IsNot Nothing Then
                davRepPer = New DataView
                davRepPer = dasRepPer.Tables("grdRepPer").DefaultView
                grdRepPer.DataSource = davRepPer

                If grdRepPer.CurrentRowIndex <> -1 Then
                    Me.grdRepPer.Select(0)
                End If

            End If


        Catch exc As Exception
            MessageBox.Show("Error al exhibir grid: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRepPer.Dispose()
            dasRepPer.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davRepPer.Count.ToString
    End Sub

    ''' <summary>
    ''' Loads the report's rows ordered by aOrd, the order in which Calcular_Saldos evaluates them.
    ''' Clearing dasCdxRes first drops the rows of a previous print, so row indexes start fresh. An
    ''' empty modRepPer becomes the literal NULL through PreparaStr.
    ''' </summary>
    Private Sub Exhibe_RepCdx()

        Try
            dasCdxRes.Clear()
            cnnBDCntCdxRes.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxRes.Open()
            strCdxRes = "SELECT * FROM vwRep WHERE aRep = " + PreparaStr(modRepPer) + " ORDER BY aOrd"
            dapCdxRes.SelectCommand = New SqlClient.SqlCommand(strCdxRes, cnnBDCntCdxRes)
            dapCdxRes.Fill(dasCdxRes, "tblCdxRes")
            davCdxRes = New DataView
            davCdxRes = dasCdxRes.Tables("tblCdxRes").DefaultView

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdxRes.Dispose()
            cnnBDCntCdxRes.Close()
            cnnBDCntCdxRes.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Example: a*b becomes a[*]b and [x] becomes [[]x[]]; a leading or trailing * or % is left as
    ''' a wildcard.
    ''' </summary>
    Private Function EscapaLike(ByVal strValor As String) As String
        ' Corchetes, y comodines que no estén al inicio o al final, se toman como texto: en medio harían inválido el filtro.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]]|(?<!^)[*%](?!$)", "[$0]")
    End Function

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""

    End Sub

    ''' <summary>
    ''' Returns the SQL literal for a value: blank or whitespace gives an unquoted NULL; otherwise
    ''' single quotes are doubled and the trimmed text is quoted, so ab'c becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Maximum is the report's row count, so the row indexes sent through ReportProgress stay
    ''' within range.
    ''' </summary>
    Private Sub Parametros_ProgressBar()


        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' The first pass (intPer 1) fills month figures and the second (intPer 2) fills year-to-date
    ''' figures. Both walk the rows in aOrd order because subtotal formulas read decSubTot slots set
    ''' by earlier rows. Cancellation is checked before each row, so the row in progress finishes. A
    ''' cancel during the first pass also ends the second pass at its first check.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork

        ' These connections stay open through both passes and are closed in
        ' Bw1_RunWorkerCompleted.
        cnnBDCntCdx5.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx5.Open()

        cnnBDCntSum2.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum2.Open()

        intPer = 1
        ' intI is a field rather than a local because Calcular_Saldos reads the current row
        ' through it.
        For intI = 0 To Me.davCdxRes.Count - 1

            If (Bw1.CancellationPending) Then
                e.Cancel = True
                Exit For
            End If

            ' The value passed is a row index, not a percentage; Bw1_ProgressChanged puts it
            ' straight into PBar1.Value.
            Bw1.ReportProgress(intI)

            'time consuming operation
            Call Calcular_Saldos()

        Next

        intPer = 2
        For intI = 0 To Me.davCdxRes.Count - 1

            If (Bw1.CancellationPending) Then
                e.Cancel = True
                Exit For
            End If

            Bw1.ReportProgress(intI)

            'time consuming operation
            Call Calcular_Saldos()

        Next


    End Sub
    ''' <summary>
    ''' Evaluates the row at intI by its aReg1 type and stores the result into aTot1 or aTot2
    ''' according to intPer. A SqlException is rethrown, ending DoWork so that the completed handler
    ''' sees e.Error. Any other exception shows a message, and the pass moves on to the next row.
    ''' </summary>
    Private Sub Calcular_Saldos()

        Try

            dr1 = dasCdxRes.Tables("tblCdxRes").Rows(intI)

            'Validar datos del renglon actual
            Try
                ' A null column cannot convert to String and throws, so each field falls back to a
                ' default: type 0, account 0000, row number 00, formula 0.
                strReg1 = dr1.Item("aReg1")

            Catch exc4 As Exception
                strReg1 = "0"
            End Try

            Try
                strCta1 = dr1.Item("aCta1")

            Catch exc5 As Exception
                strCta1 = "0000"
            End Try

            Try
                strNum1 = dr1.Item("aNum1")

            Catch exc6 As Exception
                strNum1 = "00"
            End Try

            Try
                strFor1 = dr1.Item("aFor1")

            Catch exc6 As Exception
                strFor1 = "0"
            End Try

            '***************************
            Select Case Val(strReg1)
                ' Type 0 prints one account's balance. The first digit of aCta1 sets the sign: 1
                ' or 5 keeps debit minus credit, while 2, 3 or 4 flips it. Any other digit leaves
                ' the row untouched, and this type never stores into decSubTot.
                Case 0 'Totales de cuenta primera capa
                    Select Case Val(Mid(strCta1, 1, 1))
                        Case 2, 3, 4
                            intM = -1
                            strCtaX = strCta1.Trim
                            intLen = Len(strCtaX)
                            Call Calcular_SaldosCuenta()
                            decSum = decTot
                            Asignar_decSum()

                        Case 1, 5
                            intM = 1
                            strCtaX = strCta1.Trim
                            intLen = Len(strCtaX)
                            Call Calcular_SaldosCuenta()
                            decSum = decTot
                            Asignar_decSum()

                    End Select

                ' Type 1 adds and subtracts account balances written in aFor1. For 1101+1102-2101
                ' (length 14), the scan takes 1101 with sign + at the + in position 5. At the - in
                ' position 10 it takes 1102 with the previous sign +, and at the last character it
                ' takes 2101 with sign -, giving 1101 + 1102 - 2101.
                Case 1 'Suma Totales de cuenta primera capa
                    strFor1 = dr1.Item("aFor1")
                    intL = Len(strFor1.Trim)

                    decSum = 0
                    intP = 1
                    strSigS = "+"
                    For intJ = 1 To intL
                        ' A term ends at each sign or at the last character; strSigA is the sign
                        ' before the term, and strSigS is the sign that will apply to the next
                        ' one.
                        If Mid(strFor1.Trim, intJ, 1) = "+" Or Mid(strFor1.Trim, intJ, 1) = "-" Or intJ = intL Then
                            strSigA = strSigS
                            If intJ = intL Then
                                ' At the last character the term includes that character;
                                ' elsewhere it stops just before the sign.
                                strCtaX = Mid(strFor1.Trim, intP, intJ - intP + 1).Trim
                            Else
                                strCtaX = Mid(strFor1.Trim, intP, intJ - intP).Trim
                                strSigS = Mid(strFor1.Trim, intJ, 1)

                            End If


                            intLen = Len(strCtaX)
                            intP = intJ + 1
                            ' A first digit other than 1 to 5 leaves intM as the previous term set
                            ' it.
                            Select Case Mid(strCtaX, 1, 1)
                                Case 2, 3, 4
                                    intM = -1
                                Case 1, 5
                                    intM = 1
                            End Select
                            ' Calcular_SaldosCuenta reads the strCtaX, intLen and intM set just
                            ' above.
                            Call Calcular_SaldosCuenta()

                            If strSigA = "-" Then
                                decSum = decSum - decTot
                            Else
                                decSum = decSum + decTot
                            End If

                            ' The row total and its decSubTot slot are rewritten after each term,
                            ' so both end up holding the full sum.
                            Asignar_decSum()
                            decSubTot(Val(strNum1)) = decSum

                        End If

                    Next
                ' Type 2 combines earlier row subtotals: aFor1 holds two-digit row numbers joined
                ' by single signs. For 01+02-05 (length 8) the term count is (8+1)/3 = 3, with
                ' terms at positions 1, 4 and 7 and signs at 3 and 6. The result is decSubTot(1) +
                ' decSubTot(2) - decSubTot(5).
                Case 2 'Sumas aritméticas de renglones
                    strFor1 = dr1.Item("aFor1")
                    intL = ((Len(strFor1.Trim) + 1) / 3)

                    decSum = 0
                    For intJ = 1 To intL
                        ' Positions are taken from the untrimmed formula, so the first term must
                        ' start at its first character.
                        strNumX = Mid(strFor1, 3 * (intJ - 1) + 1, 2)
                        If intJ = 1 Then
                            strSig = "+"
                        Else
                            strSig = Mid(strFor1, 3 * (intJ - 1), 1)
                        End If
                        If strSig = "-" Then
                            decSum = decSum - decSubTot(Val(strNumX))
                        Else
                            decSum = decSum + decSubTot(Val(strNumX))
                        End If

                    Next

                    Asignar_decSum()
                    decSubTot(Val(strNum1)) = decSum


                ' Type 3 is a ruled line: the row's text fields are blanked and it gets no total.
                Case 3 'Linea 
                    dr1.Item("aReg1") = "3"
                    dr1.Item("aCta1") = ""
                    dr1.Item("aNom1") = ""
                    dr1.Item("aNum1") = ""
                    dr1.Item("aFor1") = ""

                ' Type 4 scales one row subtotal. For 15000*03, decFac is 15000 / 10000 = 1.5 and
                ' the result is 1.5 * decSubTot(3); a formula without * gives 0.
                Case 4 'Factor * renglon

                    strFor1 = dr1.Item("aFor1").trim
                    decSum = 0
                    decFac = 0

                    intPos = InStr(strFor1, "*")
                    If intPos <> 0 Then
                        Try
                            ' A non-numeric factor becomes 0, giving a zero result.
                            decFac = CDec(Mid(strFor1, 1, intPos - 1)) / 10000


                        Catch exc3 As Exception
                            decFac = 0
                        End Try
                        Try
                            strNumX = Mid(strFor1, intPos + 1)
                        Catch exc1 As Exception
                            strNumX = "0"
                        End Try

                        decSum = decFac * decSubTot(Val(strNumX))
                    End If
                    Asignar_decSum()
                    decSubTot(Val(strNum1)) = decSum

            End Select

        Catch exc As SqlClient.SqlException
            ' Un saldo que no se pudo consultar detiene el cálculo; no se imprime en cero.
            Throw
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Only account codes of length 4, 9, 14 or 19 are queried; any other length leaves decTot at
    ''' 0, so the term adds nothing.
    ''' </summary>
    Private Sub Calcular_SaldosCuenta()
        decTot = 0
        Select Case Len(strCtaX)
            Case 4, 9, 14, 19
                Select Case intPer
                    Case 1 'mes
                        Calcular_SaldosMes()
                    Case 2 'Acumulado
                        Calcular_SaldosAcum()
                    Case Else
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Writes to the month column in the first pass and to the accumulated column in the second.
    ''' </summary>
    Private Sub Asignar_decSum()
        Select Case intPer
            Case 1
                dr1.Item("aTot1") = decSum
            Case 2
                dr1.Item("aTot2") = decSum
        End Select

    End Sub


    ''' <summary>
    ''' Sums debits and credits for every account whose first intLen characters equal strCtaX, in
    ''' the chosen month only, skipping entries whose aCve starts with PA. decTot = intM * (debits -
    ''' credits): with intM = -1, debits 100 and credits 250, the balance is 150.
    ''' </summary>
    Private Sub Calcular_SaldosMes()

        strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " + CStr(intLen) + ") = " + PreparaStr(strCtaX) + " AND aMes = " + PreparaStr(strMesOpe) + " AND LEFT(aCve,2) <> " + PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        Try
            ' When no entries match, SUM returns a database null; converting it to Decimal throws
            ' InvalidCastException, and the sum is taken as 0.
            decSum2 = cmdSum2.ExecuteScalar
        Catch exc As InvalidCastException
            decSum2 = 0
        End Try

        decDeb = decSum2

        strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " + CStr(intLen) + ") = " + PreparaStr(strCtaX) + " AND aMes = " + PreparaStr(strMesOpe) + " AND LEFT(aCve,2) <> " + PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch exc As InvalidCastException
            decSum2 = 0
        End Try

        decHab = decSum2

        decTot = intM * (decDeb - decHab)

    End Sub

    ''' <summary>
    ''' Same as Calcular_SaldosMes but with aMes &lt;= the chosen month, giving the total from the
    ''' first month up to it.
    ''' </summary>
    Private Sub Calcular_SaldosAcum()

        strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " + CStr(intLen) + ") = " + PreparaStr(strCtaX) + " AND aMes <= " + PreparaStr(strMesOpe) + " AND LEFT(aCve,2) <> " + PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch exc As InvalidCastException
            decSum2 = 0
        End Try

        decDeb = decSum2

        strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " + CStr(intLen) + ") = " + PreparaStr(strCtaX) + " AND aMes <= " + PreparaStr(strMesOpe) + " AND LEFT(aCve,2) <> " + PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch exc As InvalidCastException
            decSum2 = 0
        End Try

        decHab = decSum2

        decTot = intM * (decDeb - decHab)

    End Sub

    ''' <summary>
    ''' e.ProgressPercentage carries the row index from DoWork, which lies within PBar1's range of 0
    ''' to the row count.
    ''' </summary>
    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Only a completed run reaches the print dialog and the activity record; PBar1 is reset after
    ''' every outcome.
    ''' </summary>
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted

        If e.Cancelled Then

            btnCancelar.Visible = False
            PBar1.Visible = False


            ' Both worker connections are closed here and in the other branches, because DoWork
            ' opens them but never closes them.
            cnnBDCntCdx5.Close()
            cnnBDCntCdx5.Dispose()
            cnnBDCntSum2.Close()
            cnnBDCntSum2.Dispose()


            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf e.Error IsNot Nothing Then
            cnnBDCntCdx5.Close()
            cnnBDCntCdx5.Dispose()
            cnnBDCntSum2.Close()
            cnnBDCntSum2.Dispose()
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else

            cnnBDCntCdx5.Close()
            cnnBDCntCdx5.Dispose()
            cnnBDCntSum2.Close()
            cnnBDCntSum2.Dispose()

            btnCancelar.Visible = False
            PBar1.Visible = False

            ' The print date goes to modFecImp; modFecSta is a blank when that date is today and f
            ' otherwise.
            modFecImp = dtpFecImp.Value.ToShortDateString
            If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                modFecSta = " "
            Else
                modFecSta = "f"
            End If

            ' The print form receives the computed rows through modDataView, and the module month
            ' is set to the combo selection only while its dialog is open.
            modDataView = davCdxRes
            strMesOpeA = modMesOpe
            strNomMesA = modNomMes
            strAnoA = modAno

            modMesOpe = (cmbMes.SelectedIndex() + 1).ToString
            strMesOpe = modMesOpe
            modNomMes = cmbMes.SelectedItem
            strAnoA = modAno

            frmImpCatalogo.ShowDialog()

            modMesOpe = strMesOpeA
            modNomMes = strNomMesA
            modAno = strAnoA

            ' After the dialog closes, the activity is logged with the report key and title.
            strTipo = "R"
            strActividad = "Reporte: Personalizado " + modRepPer + " " + modNomRepPer
            Call Registra_seguridad()

            Beep()


        End If
        PBar1.Value = 0


    End Sub

    ''' <summary>
    ''' Only requests cancellation; DoWork notices it before the next row, and the completed handler
    ''' hides the controls and shows the cancel message.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Bw1.CancelAsync()


    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged


    End Sub
End Class
End Namespace
