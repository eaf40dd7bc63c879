' Builds a five-year comparative report from a user-defined report layout. The layout rows are
' read into tblGrid. For the selected year and each of the four years before it, a background
' worker opens that year's accounting database and writes one figure per row into the columns Ene
' to May, whose grid headers show the years. Calcular_Saldos evaluates the rows in layout order:
' it sums debits minus credits for account prefixes, combines accounts by formula, combines
' earlier rows through decSubTot, or scales a subtotal by a factor. Shared form fields carry the
' current row, year position, period mode and sign into each helper, so they must be set before
' each call. Printing is enabled after a worker run ends without cancel or error, and the dollar
' option divides the stored figures by exchange rates read at load.
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_RepAudAnual
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection is reused. A method sets its ConnectionString, opens it, then closes and
    ''' disposes it. cnnBDCnt serves the company database and the connection tests. The Tot, Cdx5
    ''' and Sum2 connections are opened on one yearly database at a time inside the worker, and Sum2
    ''' carries the balance queries.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCntSum2 As New SqlConnection
    Dim cnnBDCntCdx5 As New SqlConnection
    Dim cnnBDCntCdxTot As New SqlConnection
    Dim cnnBDCntTot As New SqlConnection
    Dim cnnBDCntMay As New SqlConnection
    Dim cnnBDCntRub As New SqlConnection

    Dim dapRepPer As New SqlDataAdapter
    Dim cmdRepPer As New SqlCommand
    Dim darRepPer As SqlDataReader
    Dim dasRepPer As New DataSet
    Dim strRepPer As String

    Private dapCnt As New SqlDataAdapter
    Private darCnt As SqlDataReader
    Private cmdCnt As New SqlCommand

    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private davCdx As New DataView
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    Private davCdx3 As New DataView
    Private datCdx3 As New DataTable
    Private strCdx As String

    Private dapCdx5 As New SqlDataAdapter
    Private dasCdx5 As New DataSet
    Private davCdx5 As New DataView
    Private datCdx5 As New DataTable
    Private strCdx5 As String

    Private cmdRub As New SqlCommand
    Private strRub As String

    Private dapCdxTot As New SqlDataAdapter
    Private dasCdxTot As New DataSet
    Private davCdxTot As New DataView
    Private strCdxTot As String

    Private dapMay As New SqlDataAdapter
    Private dasMay As New DataSet
    Private datMay As New DataTable
    Private strMay As String

    Private strSum2 As String
    Private cmdSum2 As New SqlCommand
    Private dapTot As New SqlDataAdapter
    Private dasTot As New DataSet
    Private strTot As String

    Private frmImpCatalogo As New frmCnt_ImpReportes
    Private strPrm As String
    ''' <summary>
    ''' Key of the parameter row that Leer_Parametros reads from CntPrm.
    ''' </summary>
    Private strClave As String = "0001"
    Private strClaveParametros As String

    Private intMensaje As Integer
    Private intI As Integer
    Private bolNuevoCdx As Boolean
    Private strCtaContab As String
    Private bolExisteMay As Boolean
    Private bolExisteRepPer As Boolean

    Private decTot As Decimal
    Private decAct As Decimal
    Private decPas As Decimal
    Private decCap As Decimal
    Private decRes As Decimal

    Private intJ As Integer
    Private intP As Integer
    Private intM As Integer
    Private intL As Integer
    Private intMaxL As Integer
    Private intReg As Integer
    Private intLen As Integer
    Private intPos As Integer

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
    Private strRep As String

    Private decTot1 As Decimal
    Private decTot2 As Decimal
    Private decSum As Decimal
    Private strSig As String
    Private strSigA As String
    Private strSigS As String
    Private strMesOpeAnt As String

    Private strFiltro As String
    Private strReg As String
    Private StrTc As String
    Private strMon As String
    Private strNomRep As String
    Private strAno As String

    ''' <summary>
    ''' Holds each evaluated row's amount under that row's aNum1, so formula rows of type 2 and 4
    ''' can use rows evaluated before them. An entry is overwritten only when a row with the same
    ''' number is evaluated again, so values carry over from one year to the next.
    ''' </summary>
    Dim decSubTot(100) As Decimal
    Dim decRub(3) As Decimal
    Private decRubro As Decimal
    Private decDebe As Decimal
    Private decHaber As Decimal
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decFac As Decimal
    Private decSum2 As Decimal
    ''' <summary>
    ''' 1 queries one month's movements (modMesOpe) and writes the month column given by intMes. 2
    ''' queries all movements in the database and writes the year column given by intK.
    ''' </summary>
    Private intPer As Integer
    Private intMes As Integer
    Private intS As Integer
    Private intCon As Integer
    Private intMax As Integer
    Private intMaxMes As Integer
    Private decMes(13) As Decimal
    ''' <summary>
    ''' Exchange rates for months 1 to 12 from the parameter row. Index 0 is never set.
    ''' </summary>
    Dim decTc(12) As Decimal
    Private decIng As Decimal
    Private decEgr As Decimal
    Private decUti As Decimal
    Private decImp As Decimal
    Private decCto As Decimal
    Private decGto As Decimal
    Private strOrd As String

    Dim Respuesta

    ''' <summary>
    ''' First and last year of the five-year span, set by Validar_Cnx_a_BD to the selected year
    ''' minus four and the selected year.
    ''' </summary>
    Private intAnoI As Integer
    Private intAnoF As Integer
    Private intAno As Integer
    ''' <summary>
    ''' Position of the year being processed, from 1 for the oldest year to 5 for the selected one.
    ''' It indexes bolSta, picks the output column in AsignaDecSum_Ano and is the progress value
    ''' reported by the worker.
    ''' </summary>
    Private intK As Integer
    ''' <summary>
    ''' Number of months covered by the selected month, used as the divisor when averaging the
    ''' current year.
    ''' </summary>
    Private intMesSel As Integer
    Private strCnnBDCnt As String
    Private strBDCnt As String
    Private strAnoX As String
    Private strMsgAno As String
    ''' <summary>
    ''' Indexed 1 to 5 like intK. False marks a year whose database could not be opened; the worker
    ''' skips that year, so its column keeps the zero loaded by Exhibe_Grid.
    ''' </summary>
    Private bolSta(5) As Boolean
    Private bolStaCnx As Boolean
    Private bolRespuesta As Boolean
    ''' <summary>
    ''' True when the selected year is the current calendar year. This decides whether the last
    ''' column is averaged over intMesSel months or over 12.
    ''' </summary>
    Private BolAnoActual As Boolean
    Private claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Shows the logo, loads the year list and the parameter row, and fills the grid with the
    ''' layout of report 999. It then selects the current year and month and puts the cursor on the
    ''' report code.
    ''' </summary>
    Private Sub frmCnt_RepAudAnual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modCtaContab = ""

        Carga_ComboAno()

        strClaveParametros = "0001"
        ' Must run before any calculation: it loads the exchange rates that Calcular_Dolares
        ' divides by.
        Leer_Parametros()

        Cursor.Current = Cursors.WaitCursor
        strRep = "999"

        Exhibe_Grid()

        Cursor.Current = Cursors.Default

        intCon = 0
        If davCdx.Count > 0 Then
            grdCdx.Select(0)
            Asigna_Campos()
        End If

        lblNomMes.Text = modNomMes
        ' Pads the operating month to two digits, for example "3" becomes "03", before CInt below.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        dtpFecImp.Value = Today.Date

        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False

        ' Months 1 and 2 select the first entry; later months select the month before. The month
        ' is set again to the current month further down, which replaces this choice.
        Select Case CInt(modMesOpe)
            Case 1, 2
                cmbMes.SelectedIndex = 0
            Case Else
                cmbMes.SelectedIndex = CInt(modMesOpe) - 2
        End Select

        tbaPrincipal.Buttons(4).Enabled = False

        ' Setting the year raises cmbAno_SelectedIndexChanged. That handler relabels the year
        ' columns, sets the month combo and runs Exhibe_RepPer with whatever report lookup state
        ' exists at that moment.
        cmbAno.SelectedItem = Today.Year.ToString
        cmbMes.SelectedIndex = Today.Month - 1

        txtRep.Focus()

    End Sub

    ''' <summary>
    ''' Buttons are identified by their position in the toolbar: index 2 prints and index 4
    ''' calculates.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 'Imprimir reporte 

                Cursor.Current = Cursors.WaitCursor

                Try

                    ' These module values are read by the print form. Report 57 with type 0
                    ' identifies the layout it prints.
                    modTitRep = strNomRep
                    modRep = 57
                    modTipRep = 0
                    ' SelectedItem holds a year string, and subtraction converts it to a number.
                    ' With year Y selected, the five titles run from Y-4 up to Y.
                    mA01 = (cmbAno.SelectedItem - 4).ToString
                    mA02 = (cmbAno.SelectedItem - 3).ToString
                    mA03 = (cmbAno.SelectedItem - 2).ToString
                    mA04 = (cmbAno.SelectedItem - 1).ToString
                    mA05 = cmbAno.SelectedItem.ToString

                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "

                    If chkDll.Checked Then
                        modMon = "1"
                        strMon = "Dólares"
                    Else
                        modMon = "0"
                        strMon = ""
                    End If

                    ' Comparing short date strings compares the calendar day only. Any day other
                    ' than today sets the flag "f" for the printout.
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    ' The print form takes the rows through modDataView, so it prints the amounts
                    ' currently in tblGrid, in dollars if they were converted.
                    modDataView = davCdx
                    frmImpCatalogo.ShowDialog()

                    ' Records the print in the security log through Registra_seguridad, using the
                    ' type and activity text set here.
                    strTipo = "R"
                    strActividad = "Reporte: Estado de Resultados Anual. " & strMon
                    Registra_seguridad()
                    bolNuevoCdx = True

                Catch Excepcion As Exception
                    MessageBox.Show(Excepcion.Message.ToString)
                End Try
                Cursor.Current = Cursors.Default

            Case 4 'Calcular Edo. de Resultado
                ' A second click while the worker is running is ignored.
                If Bw1.IsBusy Then Exit Sub

                Cursor.Current = Cursors.WaitCursor

                ErrorProv.SetError(txtRep, "")
                ' A report code is required. Without one, the run stops here before any database
                ' is contacted.
                If txtRep.Text = "" Then
                    Beep()
                    MessageBox.Show("Debe seleccionar un reporte personalizado", "No autorizado...")
                    txtRep.Focus()
                    Exit Sub
                End If

                ' Fills bolSta and strMsgAno for the selected year and the four years before it.
                Validar_Cnx_a_BD()

                bolRespuesta = True
                If bolStaCnx = False Then
                    Beep()
                    ' strMsgAno holds a single four-digit year when exactly one database failed,
                    ' and a comma-separated list otherwise. Its length picks the singular or
                    ' plural message.
                    If Len(strMsgAno) = 4 Then
                        Respuesta = MessageBox.Show("No hay conexión con la Base de Datos " & vbCr & _
                                                    "de Contabilidad del año " & strMsgAno & vbCr & vbCr & _
                                                    "Desea continuar ?", "No hay conexión...", MessageBoxButtons.YesNo)
                    Else
                        Respuesta = MessageBox.Show("No hay conexión con las Bases de Datos " & vbCr & _
                                                    "de Contabilidad de los años " & strMsgAno & vbCr & vbCr & _
                                                    "Desea continuar ? ", "No hay conexión...", MessageBoxButtons.YesNo)
                    End If

                    If Respuesta = MsgBoxResult.Yes Then
                        bolRespuesta = True
                    Else
                        bolRespuesta = False
                    End If
                End If
                If bolRespuesta Then

                    ' Reloads the layout with zero amounts, so figures from a previous run or a
                    ' dollar conversion do not remain in the rows.
                    strRep = txtRep.Text
                    Exhibe_Grid()

                    ' For example, June is index 5, which gives 6 months for the current-year
                    ' average.
                    intMesSel = cmbMes.SelectedIndex + 1 'para promedio ultimo año

                    intMax = (cmbMes.SelectedIndex + 2) * davCdx.Count
                    intMaxMes = cmbMes.SelectedIndex + 1

                    'Si es el año actual la consulta.......
                    If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
                        BolAnoActual = True
                    Else
                        BolAnoActual = False
                    End If

                    ' The title line printed when monthly averaging is on.
                    If chkProm.Checked Then
                        mMsgPrm = "PROMEDIO MENSUAL"
                    Else
                        mMsgPrm = ""
                    End If

                    ' Bw1_DoWork reports intK, which runs 1 to 5 over the five years set by
                    ' Validar_Cnx_a_BD, so the bar maximum must be 5. This replaces the value
                    ' computed above.
                    intMax = 5

                    Parametros_ProgressBar()

                    btnCancelar.Visible = True

                    ' Unbinding keeps the grid from redrawing while the worker writes into
                    ' tblGrid. RunWorkerCompleted binds it again.
                    grdCdx.DataSource = Nothing
                    Bw1.WorkerReportsProgress = True
                    Bw1.WorkerSupportsCancellation = True

                    Bw1.RunWorkerAsync()

                End If

        End Select
    End Sub

    ''' <summary>
    ''' Looks up the report only once the code reaches full length, so partial typing triggers no
    ''' query.
    ''' </summary>
    Private Sub txtRep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRep.TextChanged

        If Len(txtRep.Text) = txtRep.MaxLength Then
            Leer_RepPer()
            Exhibe_RepPer()
        End If

    End Sub

    ''' <summary>
    ''' Acts on the result of Leer_RepPer. An existing report reloads the grid, enables calculate
    ''' and keeps print disabled. A missing one flags the code box and disables both buttons.
    ''' </summary>
    Private Sub Exhibe_RepPer()

        If bolExisteRepPer Then

            strRep = txtRep.Text.Trim

            Exhibe_Grid()

            tbaPrincipal.Buttons(2).Enabled = False
            tbaPrincipal.Buttons(4).Enabled = False
            tbaPrincipal.Buttons(4).Enabled = True

        Else
            Beep()
            ErrorProv.SetError(txtRep, "No existe el reporte")
            tbaPrincipal.Buttons(2).Enabled = False
            tbaPrincipal.Buttons(4).Enabled = False
            tbaPrincipal.Buttons(4).Enabled = False
            txtRep.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter or Down pads the code with leading zeros to three characters, so "7" becomes "007".
    ''' The new text raises TextChanged, which loads the report once the length equals MaxLength.
    ''' </summary>
    Private Sub txtRep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRep.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRep.Text) <> txtRep.MaxLength Then
                txtRep.Text = StrDup(3 - Len(txtRep.Text.Trim), "0") & txtRep.Text.Trim
            End If
        End If

    End Sub

    ''' <summary>
    ''' Accepts only digits and control keys. Enter, Tab and Escape characters are swallowed so they
    ''' do not reach the box.
    ''' </summary>
    Private Sub txtRep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRep.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the report lookup. A chosen code is written to txtRep, whose TextChanged handler then
    ''' loads it; an empty choice just returns focus.
    ''' </summary>
    Private Sub mnuRepPer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepPer.Click
        Dim frmOtro As New frmCnt_ConsultaRepPer
        frmOtro.ShowDialog()
        frmOtro.Dispose()
        If modRepPer = "" Then
            txtRep.Focus()
        Else
            txtRep.Text = modRepPer
        End If
    End Sub

    ''' <summary>
    ''' Both click and double click store the selected row's concept number and name through
    ''' Asigna_Campos.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            Asigna_Campos()
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Checking divides the figures already in tblGrid. Unchecking cannot reverse that division, so
    ''' it reloads the layout and recalculates all five years with the worker. Unlike the calculate
    ''' button, this path runs without asking even when some databases failed the connection test.
    ''' </summary>
    Private Sub chkDll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDll.CheckedChanged

        Cursor.Current = Cursors.WaitCursor

        If chkDll.Checked Then
            Calcular_Dolares()
        Else
            ' If the worker is running, unchecking does nothing and leaves the box unchecked.
            If Bw1.IsBusy Then Exit Sub
            strRep = txtRep.Text
            Exhibe_Grid()
            Validar_Cnx_a_BD()
            intMax = 5
            Parametros_ProgressBar()
            btnCancelar.Visible = True
            grdCdx.DataSource = Nothing
            Bw1.WorkerReportsProgress = True
            Bw1.WorkerSupportsCancellation = True
            Bw1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. For each of the five years whose connection test passed, it
    ''' points three connections at that year's database and evaluates every layout row in
    ''' accumulated mode.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork

        ' Saves the operating month in two-digit form, because the loop overwrites modMesOpe.
        ' RunWorkerCompleted restores it.
        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") & modMesOpe

        intK = 0

        For intAno = intAnoI To intAnoF

            intK = intK + 1

            If bolSta(intK) Then
                ' The database name is built from the licence key and the year, the same way
                ' Validar_Cnx_a_BD builds it, so bolSta(intK) matches this database.
                strBDCnt = "BDCnt_" & modClaveLicencia & "_" & intAno
                strCnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDCnt & ";POOLING=FALSE"

                cnnBDCntTot.ConnectionString = strCnnBDCnt
                cnnBDCntTot.Open()

                cnnBDCntCdx5.ConnectionString = strCnnBDCnt
                cnnBDCntCdx5.Open()

                cnnBDCntSum2.ConnectionString = strCnnBDCnt
                cnnBDCntSum2.Open()

                ' Accumulated mode: Calcular_SaldosCuenta sums all movements in the year's
                ' database, and AsignaDecSum_Ano writes to the column chosen by intK.
                intPer = 2

                ' The cancel check runs after the three connections are opened, so a cancelled run
                ' leaves them open. Bw1_RunWorkerCompleted closes them.
                If Bw1.CancellationPending Then
                    e.Cancel = True
                    Exit For
                Else
                    ' Reports intK, from 1 to 5, which matches the bar maximum of 5.
                    Bw1.ReportProgress(intK)
                End If

                ' In accumulated mode the month is not part of the queries.
                modMesOpe = StrDup(2 - Len(intMes.ToString.Trim), "0") & intMes.ToString.Trim
                Calcular_Saldos()

                ' The connections are closed each year because a SqlConnection's ConnectionString
                ' cannot be changed while it is open, and the next year needs a new one.
                cnnBDCntTot.Close()
                cnnBDCntTot.Dispose()

                cnnBDCntCdx5.Close()
                cnnBDCntCdx5.Dispose()

                cnnBDCntSum2.Close()
                cnnBDCntSum2.Dispose()

            End If
        Next

    End Sub

    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PBar1.Value = e.ProgressPercentage

    End Sub

    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        ' Every outcome closes the three connections, which a cancel or a failed open leaves open
        ' (Close does nothing on one never opened), and restores the operating month saved at the
        ' start of Bw1_DoWork.
        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()
        cnnBDCntCdx5.Close()
        cnnBDCntCdx5.Dispose()
        cnnBDCntSum2.Close()
        cnnBDCntSum2.Dispose()
        modMesOpe = StrDup(2 - Len(strMesOpeAnt.Trim), "0") & strMesOpeAnt.Trim
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf e.Error IsNot Nothing Then
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else
            btnCancelar.Visible = False
            PBar1.Visible = False
            tbaPrincipal.Buttons(2).Enabled = True
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(4).Enabled = False
            Beep()
        End If
        ' Resets the bar and binds the grid again, unbound while the worker wrote its rows, on every
        ' outcome, including an error.
        PBar1.Value = 0
        grdCdx.DataSource = davCdx
    End Sub

    ''' <summary>
    ''' Only requests cancellation. The worker checks once per year, after opening that year's
    ''' connections, so the year being calculated when this is pressed still finishes.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Bw1.CancelAsync()
    End Sub

    ''' <summary>
    ''' Evaluates every row of tblGrid in order, choosing the method by aReg1: 0 account balance, 1
    ''' formula of accounts, 2 formula of earlier row numbers, 3 blank line, 4 factor times an
    ''' earlier row. Each result goes to a column chosen by intPer and into decSubTot under aNum1,
    ''' so a row can only refer to rows evaluated before it.
    ''' </summary>
    Private Sub Calcular_Saldos()

        For intI = 0 To davCdx.Count - 1

            Try

                ' Rows are taken from the table by position. The loop bound comes from davCdx, the
                ' table's default view, which is neither sorted nor filtered here.
                dr1 = dasCdx.Tables("tblGrid").Rows(intI)

                ' A null field fails on conversion and gets a default: type 0, account 0000,
                ' number 00, formula 0.
                Try
                    strReg1 = dr1.Item("aReg1")
                Catch ex As Exception
                    strReg1 = "0"
                End Try

                Try
                    strCta1 = dr1.Item("aCta1")
                Catch ex As Exception
                    strCta1 = "0000"
                End Try

                Try
                    strNum1 = dr1.Item("aNum1")
                Catch ex As Exception
                    strNum1 = "00"
                End Try

                Try
                    strFor1 = dr1.Item("aFor1").trim
                Catch ex As Exception
                    strFor1 = "0"
                End Try

                Select Case Val(strReg1)

                    Case 0

                        ' The first digit of the account picks the sign. 2, 3 and 4 give credit
                        ' minus debit (intM -1); 1 and 5 give debit minus credit. Any other first
                        ' digit, including the 0000 default, writes nothing for the row.
                        Select Case Val(Mid(strCta1, 1, 1))

                            Case 2, 3, 4

                                intM = -1
                                strCtaX = strCta1.Trim
                                intLen = Len(strCtaX)
                                Calcular_SaldosCuenta()
                                Select Case intPer
                                    Case 1
                                        AsignaDecTot_Mes()
                                    Case 2
                                        decSum = decTot : AsignaDecSum_Ano()
                                End Select

                                ' decSubTot keeps the unaveraged amount, because averaging below
                                ' changes only the figure written to the row. For example, a
                                ' yearly total of 1200 is stored as 1200 and shown as 100, and
                                ' formula rows start from totals and average their own result.
                                decSubTot(Val(strNum1)) = decSum
                                If chkProm.Checked Then
                                    Verifica_promedio()
                                End If


                            Case 1, 5

                                intM = 1
                                strCtaX = strCta1.Trim
                                intLen = Len(strCtaX)
                                Calcular_SaldosCuenta()
                                Select Case intPer
                                    Case 1
                                        AsignaDecTot_Mes()
                                    Case 2
                                        decSum = decTot : AsignaDecSum_Ano()
                                End Select


                                decSubTot(Val(strNum1)) = decSum
                                If chkProm.Checked Then
                                    Verifica_promedio()
                                End If

                        End Select

                    ' Example "4100+4200-4300": the + at position 5 closes "4100" with sign +, the
                    ' - at 10 closes "4200" with sign +, and the last character closes "4300" with
                    ' the pending sign -. The result is 4100 + 4200 - 4300, each term being an
                    ' account balance.
                    Case 1 'Rango

                        strFor1 = dr1.Item("aFor1").trim
                        intL = Len(strFor1.Trim)
                        decSum = 0
                        intP = 1
                        strSigS = "+"
                        For intJ = 1 To intL
                            If Mid(strFor1.Trim, intJ, 1) = "+" Or Mid(strFor1.Trim, intJ, 1) = "-" Or intJ = intL Then
                                strSigA = strSigS
                                If intJ = intL Then
                                    strCtaX = Mid(strFor1.Trim, intP, intJ - intP + 1).Trim
                                Else
                                    strCtaX = Mid(strFor1.Trim, intP, intJ - intP).Trim
                                    strSigS = Mid(strFor1.Trim, intJ, 1)
                                End If
                                intLen = Len(strCtaX)
                                intP = intJ + 1
                                ' First digit 4 makes the term credit minus debit and 5 makes it
                                ' debit minus credit. Any other digit keeps the intM left by the
                                ' previous term or row.
                                Select Case Mid(strCtaX, 1, 1)
                                    Case 4
                                        intM = -1
                                    Case 5
                                        intM = 1
                                End Select
                                Calcular_SaldosCuenta()
                                If strSigA = "-" Then
                                    decSum = decSum - decTot
                                Else
                                    decSum = decSum + decTot
                                End If
                            End If
                        Next

                        Select Case intPer
                            Case 1
                                AsignaDecSum_Mes()
                            Case 2
                                AsignaDecSum_Ano()
                        End Select


                        decSubTot(Val(strNum1)) = decSum

                        If chkProm.Checked Then
                            Verifica_promedio()
                        End If


                    Case 2

                        strFor1 = dr1.Item("aFor1").trim
                        ' Numbers are two characters, with one operator character between them.
                        ' For example, "01+02-03" has length 8, so (8+1)/3 gives 3 terms.
                        intL = (Len(strFor1.Trim) + 1) / 3

                        decSum = 0
                        decFac = 0
                        intPos = InStr(strFor1, "*")

                        For intJ = 1 To intL

                            strNumX = Mid(strFor1, 3 * (intJ - 1) + 1, 2)

                            If intJ = 1 Then
                                strSig = "+"
                            Else
                                ' The operator sits just before each number, at position 3*(j-1).
                                ' For "01+02-03" these are the + at 3 and the - at 6, giving
                                ' decSubTot(1)+decSubTot(2)-decSubTot(3).
                                strSig = Mid(strFor1, 3 * (intJ - 1), 1)
                            End If


                            If strSig = "-" Then
                                decSum = decSum - decSubTot(Val(strNumX))
                            Else
                                decSum = decSum + decSubTot(Val(strNumX))
                            End If

                        Next

                        Select Case intPer
                            Case 1
                                AsignaDecSum_Mes()
                            Case 2
                                AsignaDecSum_Ano()
                        End Select

                        decSubTot(Val(strNum1)) = decSum

                        If chkProm.Checked Then
                            Verifica_promedio()
                        End If

                    ' Clears the row's text fields so it prints as an empty line. Its amount
                    ' columns keep the zeros from the layout query.
                    Case 3 'Linea en blanco

                        dr1.Item("aReg1") = "3"
                        dr1.Item("aCta1") = ""
                        dr1.Item("aNom1") = ""
                        dr1.Item("aNum1") = ""
                        dr1.Item("aFor1") = ""

                    ' Format "factor*number" with the factor in ten-thousandths. For example,
                    ' "2500*03" gives 2500/10000 = 0.25 times decSubTot(3). Without an asterisk
                    ' the row is 0.
                    Case 4 'Regla Del 3, consolidada

                        strFor1 = dr1.Item("aFor1").trim

                        decSum = 0
                        decFac = 0
                        intPos = InStr(strFor1, "*")

                        If intPos <> 0 Then
                            Try
                                ' A factor that does not convert gives 0, so the row becomes 0.
                                decFac = CDec(Mid(strFor1, 1, intPos - 1)) / 10000
                            Catch ex As Exception
                                decFac = 0
                            End Try
                            Try
                                strNumX = Mid(strFor1, intPos + 1)
                            Catch ex As Exception
                                strNumX = "0"
                            End Try
                            decSum = decFac * decSubTot(Val(strNumX))
                        End If

                        Select Case intPer
                            Case 1
                                AsignaDecSum_Mes()
                            Case 2
                                AsignaDecSum_Ano()
                        End Select

                        ' Unlike types 0 to 2, this row is not averaged, so it scales the already
                        ' averaged or unaveraged subtotal as stored.
                        decSubTot(Val(strNum1)) = decSum

                End Select

            Catch ex As Exception

                ' An error on one row is shown and the loop continues with the next row.
                MessageBox.Show(ex.Message.ToString)

            End Try

        Next

    End Sub

    ''' <summary>
    ''' Sets decTot for strCtaX with sign intM, choosing the monthly or the accumulated query by
    ''' intPer. With intPer outside 1 and 2, decTot keeps its previous value.
    ''' </summary>
    Private Sub Calcular_SaldosCuenta()

        Select Case Len(strCtaX)

            ' Only these lengths query the database. Any other length gives a decTot of 0.
            Case 4, 9, 14, 19

                Select Case intPer

                    Case 1
                        Calcular_SaldosMes()
                    Case 2
                        Calcular_SaldosAcum()
                    Case Else

                End Select

            Case Else
                decTot = 0

        End Select

    End Sub

    ''' <summary>
    ''' Sums debits and credits of journal lines whose account starts with strCtaX, compared on the
    ''' first intLen characters, in month modMesOpe. It leaves out entries whose aCve starts with
    ''' PA.
    ''' </summary>
    Private Sub Calcular_SaldosMes()

        strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " & intLen & ") = @Cta" & _
                  " AND aMes = @Mes AND LEFT(aCve,2) <> " & PreparaStr("PA")

        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        AgregaParametro(cmdSum2, "@Cta", strCtaX)
        AgregaParametro(cmdSum2, "@Mes", modMesOpe)
        Try
            ' SUM over no matching lines returns NULL. Assigning that DBNull to a Decimal raises
            ' InvalidCastException, which becomes 0.
            decSum2 = cmdSum2.ExecuteScalar()
        Catch ex As InvalidCastException
            decSum2 = 0
        End Try
        decDeb = decSum2

        strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " & intLen & ") = @Cta" & _
                  " AND aMes = @Mes AND LEFT(aCve,2) <> " & PreparaStr("PA")

        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        AgregaParametro(cmdSum2, "@Cta", strCtaX)
        AgregaParametro(cmdSum2, "@Mes", modMesOpe)
        Try
            decSum2 = cmdSum2.ExecuteScalar()
        Catch ex As InvalidCastException
            decSum2 = 0
        End Try
        decHab = decSum2

        ' Example: debits 1000, credits 1500, intM -1 gives -1 × (1000 - 1500) = 500.
        decTot = intM * (decDeb - decHab)

    End Sub

    ''' <summary>
    ''' Same balance as Calcular_SaldosMes but over every month in the connected database, which
    ''' holds one year.
    ''' </summary>
    Private Sub Calcular_SaldosAcum()

        strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " & intLen & ") = @Cta" & _
                  " AND LEFT(aCve,2) <> " & PreparaStr("PA")

        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        AgregaParametro(cmdSum2, "@Cta", strCtaX)
        Try
            decSum2 = cmdSum2.ExecuteScalar()
        Catch ex As InvalidCastException
            decSum2 = 0
        End Try
        decDeb = decSum2

        strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " & intLen & ") = @Cta" & _
                  " AND LEFT(aCve,2) <> " & PreparaStr("PA")

        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        AgregaParametro(cmdSum2, "@Cta", strCtaX)
        Try
            decSum2 = cmdSum2.ExecuteScalar()
        Catch ex As InvalidCastException
            decSum2 = 0
        End Try
        decHab = decSum2

        decTot = intM * (decDeb - decHab)

    End Sub

    ''' <summary>
    ''' Writes the account balance to the month column named by intMes. A month outside 1 to 12
    ''' writes nothing.
    ''' </summary>
    Private Sub AsignaDecTot_Mes()

        Select Case intMes

            Case 1
                dr1.Item("Ene") = decTot
            Case 2
                dr1.Item("Feb") = decTot
            Case 3
                dr1.Item("Mar") = decTot
            Case 4
                dr1.Item("Abr") = decTot
            Case 5
                dr1.Item("May") = decTot
            Case 6
                dr1.Item("Jun") = decTot
            Case 7
                dr1.Item("Jul") = decTot
            Case 8
                dr1.Item("Ago") = decTot
            Case 9
                dr1.Item("Sep") = decTot
            Case 10
                dr1.Item("Oct") = decTot
            Case 11
                dr1.Item("Nov") = decTot
            Case 12
                dr1.Item("Dic") = decTot
        End Select

    End Sub

    ''' <summary>
    ''' With averaging, the selected year (intK 5) is divided by intMesSel when it is the current
    ''' year and by 12 otherwise. Earlier years are always divided by 12. For example, 600 through
    ''' June in the current year gives 100. The result is then written to the year column.
    ''' </summary>
    Private Sub Verifica_promedio()

        If chkProm.Checked Then
            If intK = 5 Then
                If BolAnoActual Then
                    decSum = decSum / intMesSel
                Else
                    decSum = decSum / 12
                End If
            Else
                decSum = decSum / 12
            End If
        End If
        AsignaDecSum_Ano()

    End Sub

    ''' <summary>
    ''' intK 1 is the oldest year, written to Ene, and 5 is the selected year, written to May. These
    ''' are the grid columns relabelled with years in cmbAno_SelectedIndexChanged.
    ''' </summary>
    Private Sub AsignaDecSum_Ano()

        Select Case intK

            Case 1
                dr1.Item("Ene") = decSum
            Case 2
                dr1.Item("Feb") = decSum
            Case 3
                dr1.Item("Mar") = decSum
            Case 4
                dr1.Item("Abr") = decSum
            Case 5
                dr1.Item("May") = decSum
        End Select

    End Sub

    ''' <summary>
    ''' Same column mapping as AsignaDecTot_Mes, but for values built in decSum by formula rows.
    ''' </summary>
    Private Sub AsignaDecSum_Mes()

        Select Case intMes

            Case 1
                dr1.Item("Ene") = decSum
            Case 2
                dr1.Item("Feb") = decSum
            Case 3
                dr1.Item("Mar") = decSum
            Case 4
                dr1.Item("Abr") = decSum
            Case 5
                dr1.Item("May") = decSum
            Case 6
                dr1.Item("Jun") = decSum
            Case 7
                dr1.Item("Jul") = decSum
            Case 8
                dr1.Item("Ago") = decSum
            Case 9
                dr1.Item("Sep") = decSum
            Case 10
                dr1.Item("Oct") = decSum
            Case 11
                dr1.Item("Nov") = decSum
            Case 12
                dr1.Item("Dic") = decSum
        End Select

    End Sub

    ''' <summary>
    ''' Turns a value into a quoted SQL literal and doubles embedded quotes. For example, "PA"
    ''' becomes 'PA'. A blank value becomes NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function

    Private Sub AgregaParametro(ByVal cmd As SqlCommand, ByVal strNombre As String, ByVal strValor As String)

        If strValor Is Nothing OrElse strValor.Trim = "" Then
            cmd.Parameters.AddWithValue(strNombre, DBNull.Value)
        Else
            cmd.Parameters.AddWithValue(strNombre, strValor.Trim)
        End If

    End Sub

    ''' <summary>
    ''' The maximum comes from intMax, which the callers set before this call.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1

    End Sub

    ''' <summary>
    ''' A new month invalidates the figures: print is disabled until calculate runs again.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = True
    End Sub

    ''' <summary>
    ''' Reads the parameter row by column position: 38 to 41 are the four section account codes, and
    ''' 12 to 23 are the monthly exchange rates.
    ''' </summary>
    Private Sub Leer_Parametros()

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm" & " WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        ' Each section code that is missing or null defaults to "000".
                        modResIng = darCnt.GetString(38).Trim
                    Catch ex As Exception
                        modResIng = "000"
                    End Try
                    Try
                        modResCto = darCnt.GetString(39).Trim
                    Catch ex As Exception
                        modResCto = "000"
                    End Try
                    Try
                        modResGto = darCnt.GetString(40).Trim
                    Catch ex As Exception
                        modResGto = "000"
                    End Try
                    Try
                        modResRes = darCnt.GetString(41).Trim
                    Catch ex As Exception
                        modResRes = "000"
                    End Try
                    ' One Try covers all twelve rates, so a failure at one rate leaves it and
                    ' every later rate at 0. Calcular_Dolares then fails per row when dividing by
                    ' that rate.
                    Try
                        decTc(1) = darCnt.GetDecimal(12)
                        decTc(2) = darCnt.GetDecimal(13)
                        decTc(3) = darCnt.GetDecimal(14)
                        decTc(4) = darCnt.GetDecimal(15)
                        decTc(5) = darCnt.GetDecimal(16)
                        decTc(6) = darCnt.GetDecimal(17)
                        decTc(7) = darCnt.GetDecimal(18)
                        decTc(8) = darCnt.GetDecimal(19)
                        decTc(9) = darCnt.GetDecimal(20)
                        decTc(10) = darCnt.GetDecimal(21)
                        decTc(11) = darCnt.GetDecimal(22)
                        decTc(12) = darCnt.GetDecimal(23)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block closes the reader and the connection whether or not the read
            ' succeeded.
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Stores the current row's concept number and trimmed name. An invalid row index or null field
    ''' is ignored, and the previous values are kept.
    ''' </summary>
    Private Sub Asigna_Campos()
        Try
            intCon = davCdx.Item(grdCdx.CurrentRowIndex)("aCon")
            modNomCta = davCdx.Item(grdCdx.CurrentRowIndex)("aNom1")
            modNomCta = modNomCta.Trim
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Exhibe_Grid()
        Try
            ' Clearing first keeps Fill from adding a second copy of the layout to rows already in
            ' tblGrid. Unbound while refilled: Mono's DataGrid keeps the rows of the old fill otherwise.
            grdCdx.DataSource = Nothing : dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' Reads the layout rows of report strRep with thirteen zero columns for the amounts
            ' written later. ORDER BY CntRep_Ord fixes the evaluation order that decSubTot
            ' references depend on.
            strCdx = "SELECT CntRep.CntRep_Con AS aCon, CntRep.CntRep_Rep AS aRep, " & _
                     "CntRepCat.CntRepCat_Tit AS aTit, CntRep.CntRep_Ord AS aOrd, " & _
                     "CntRep.CntRep_Reg1 AS aReg1, CntRep.CntRep_Cta1 AS aCta1, " & _
                     "CntRep.CntRep_Nom1 AS aNom1, CntRep.CntRep_Num1 AS aNum1, " & _
                     "CntRep.CntRep_For1 AS aFor1, " & _
                     "0.00 AS Ene, " & _
                     "0.00 AS Feb, " & _
                     "0.00 AS Mar, " & _
                     "0.00 AS Abr, " & _
                     "0.00 AS May, " & _
                     "0.00 AS Jun, " & _
                     "0.00 AS Jul, " & _
                     "0.00 AS Ago, " & _
                     "0.00 AS Sep, " & _
                     "0.00 AS Oct, " & _
                     "0.00 AS Nov, " & _
                     "0.00 AS Dic, " & _
                     "0.00 AS Tot " & _
                     "FROM   CntRepCat INNER JOIN CntRep ON " & _
                     "CntRepCat.CntRepCat_Rep = CntRep.CntRep_Rep " & _
                     "WHERE  CntRep.CntRep_Rep = @Rep" & _
                     " ORDER BY CntRep.CntRep_Ord"

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            AgregaParametro(dapCdx.SelectCommand, "@Rep", strRep)
            dapCdx.Fill(dasCdx, "tblGrid")
            datCdx = dasCdx.Tables("tblGrid")
            davCdx = New DataView
            ' The table's default view is bound, so the grid, the print form and Calcular_Saldos
            ' all see the same rows.
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx
            If davCdx.Count > 0 Then
                grdCdx.Select(0)
                Asigna_Campos()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' Runs after Finally, so the count is shown even when the query failed.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Sets bolExisteRepPer and the report title in column 1 of CntRepCat for the code in txtRep.
    ''' Any failure leaves the report marked as missing.
    ''' </summary>
    Private Sub Leer_RepPer()

        strNomRep = ""

        Try
            bolExisteRepPer = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strRepPer = "SELECT * FROM CntRepCat WHERE CntRepCat_Rep = @Rep"
            cmdRepPer = New SqlCommand(strRepPer, cnnBDCnt)
            AgregaParametro(cmdRepPer, "@Rep", txtRep.Text)
            dapRepPer.SelectCommand = New SqlCommand(strRepPer, cnnBDCnt)
            AgregaParametro(dapRepPer.SelectCommand, "@Rep", txtRep.Text)
            darRepPer = cmdRepPer.ExecuteReader
            If darRepPer.HasRows Then
                If darRepPer.Read Then
                    strNomRep = darRepPer.GetString(1).Trim
                    bolExisteRepPer = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRepPer.Dispose()
            dapRepPer.Dispose()
            If darRepPer IsNot Nothing Then darRepPer.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Evaluates the layout against the database of modstrcnnBDCnt on the calling thread. It runs
    ''' once per month from January through the selected month with intPer 1, writing month columns,
    ''' and then once in accumulated mode. modMesOpe is saved and restored around the loop.
    ''' </summary>
    Private Sub Crear_EdoRes()

        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") & modMesOpe

        ' Bar maximum is the number of passes times the number of rows. For example, March (index
        ' 2) with 20 rows gives (2+2) × 20 = 80.
        intMax = (cmbMes.SelectedIndex + 2) * davCdx.Count
        Parametros_ProgressBar()
        intPer = 1

        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()

        cnnBDCntCdx5.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx5.Open()

        For intMes = 1 To cmbMes.SelectedIndex + 1
            modMesOpe = StrDup(2 - Len(intMes.ToString.Trim), "0") & intMes.ToString.Trim
            Calcular_Saldos()
        Next

        intPer = 2
        Calcular_Saldos()

        PBar1.Visible = False

        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()

        cnnBDCntCdx5.Close()
        cnnBDCntCdx5.Dispose()

        modMesOpe = StrDup(2 - Len(strMesOpeAnt.Trim), "0") & strMesOpeAnt.Trim

        tbaPrincipal.Buttons(2).Enabled = True
        tbaPrincipal.Buttons(4).Enabled = True
        tbaPrincipal.Buttons(4).Enabled = False

        Beep()

        PBar1.Visible = False
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Divides the twelve amount columns of rows of type 0, 1 and 2 by the rate at the same index,
    ''' then sets Tot to their sum. Blank rows and factor rows keep their values, and a failing row
    ''' shows its error without stopping the loop.
    ''' </summary>
    Private Sub Calcular_Dolares()

        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblGrid").Rows(intI)
                Try
                    strReg = dr1.Item("aReg1")

                    Select Case Val(strReg)

                        Case 0, 1, 2

                            dr1.Item("Ene") = dr1.Item("Ene") / decTc(1)
                            dr1.Item("Feb") = dr1.Item("Feb") / decTc(2)
                            dr1.Item("Mar") = dr1.Item("Mar") / decTc(3)
                            dr1.Item("Abr") = dr1.Item("Abr") / decTc(4)
                            dr1.Item("May") = dr1.Item("May") / decTc(5)
                            dr1.Item("Jun") = dr1.Item("Jun") / decTc(6)
                            dr1.Item("Jul") = dr1.Item("Jul") / decTc(7)
                            dr1.Item("Ago") = dr1.Item("Ago") / decTc(8)
                            dr1.Item("Sep") = dr1.Item("Sep") / decTc(9)
                            dr1.Item("Oct") = dr1.Item("Oct") / decTc(10)
                            dr1.Item("Nov") = dr1.Item("Nov") / decTc(11)
                            dr1.Item("Dic") = dr1.Item("Dic") / decTc(12)

                            dr1.Item("Tot") = dr1.Item("Ene") + dr1.Item("Feb") + dr1.Item("Mar") + _
                                              dr1.Item("Abr") + dr1.Item("May") + dr1.Item("Jun") + _
                                              dr1.Item("Jul") + dr1.Item("Ago") + dr1.Item("Sep") + _
                                              dr1.Item("Oct") + dr1.Item("Nov") + dr1.Item("Dic")


                    End Select


                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Catch ex As Exception
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Year strings from 2000 to 2100. The form compares SelectedItem with Today.Year as text, so
    ''' they must stay plain four-digit strings.
    ''' </summary>
    Private Sub Carga_ComboAno()

        For intI = 2000 To 2100
            strAno = intI.ToString
            Try
                cmbAno.Items.Add(strAno)
            Catch ex As Exception
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Grid columns 1 to 5 get headers from the selected year minus four up to the selected year. A
    ''' past year fixes the month at December and locks the combo, so full-year figures are used.
    ''' </summary>
    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged

        grdCdx.TableStyles(0).GridColumnStyles(1).HeaderText = (cmbAno.SelectedItem - 4).ToString & "  ."
        grdCdx.TableStyles(0).GridColumnStyles(2).HeaderText = (cmbAno.SelectedItem - 3).ToString & "  ."
        grdCdx.TableStyles(0).GridColumnStyles(3).HeaderText = (cmbAno.SelectedItem - 2).ToString & "  ."
        grdCdx.TableStyles(0).GridColumnStyles(4).HeaderText = (cmbAno.SelectedItem - 1).ToString & "  ."
        grdCdx.TableStyles(0).GridColumnStyles(5).HeaderText = (cmbAno.SelectedItem - 0).ToString & "  ."
        grdCdx.Refresh()

        If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
            Status_Promedio()
        Else
            cmbMes.SelectedIndex = 11
            cmbMes.Enabled = False
        End If

        Iniciar_botones()
        Exhibe_RepPer()

    End Sub

    Private Sub chkProm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProm.CheckedChanged
        Status_Promedio()
        Iniciar_botones()
        Exhibe_RepPer()
    End Sub

    ''' <summary>
    ''' With averaging on, the current year lets the user pick the month, starting at the current
    ''' month; any other year fixes December. With averaging off, the month follows the same rule,
    ''' but the combo is always disabled.
    ''' </summary>
    Private Sub Status_Promedio()

        If chkProm.Checked Then
            If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
                cmbMes.SelectedIndex = Today.Month - 1
                cmbMes.Enabled = True
            Else
                cmbMes.SelectedIndex = 11
                cmbMes.Enabled = False
            End If
        Else
            If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
                cmbMes.SelectedIndex = Today.Month - 1
            Else
                cmbMes.SelectedIndex = 11
            End If
            cmbMes.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Tests the database of each of the five years, filling bolSta(1 to 5). bolStaCnx becomes
    ''' False if any year fails, and strMsgAno lists the failed years.
    ''' </summary>
    Private Sub Validar_Cnx_a_BD()

        intAnoI = cmbAno.SelectedItem - 4
        intAnoF = cmbAno.SelectedItem
        intK = 0
        bolStaCnx = True
        strMsgAno = ""
        For intAno = intAnoI To intAnoF

            intK = intK + 1

            strBDCnt = "BDCnt_" & modClaveLicencia & "_" & intAno
            strCnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDCnt & ";POOLING=FALSE"

            bolSta(intK) = True

            If PruebaConexion_BDCnt() <> "" Then
                bolSta(intK) = False
                bolStaCnx = False
                If strMsgAno = "" Then
                    strMsgAno = intAno.ToString
                Else
                    strMsgAno = strMsgAno & ", " & intAno.ToString
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns an empty string when cnnBDCnt opens with strCnnBDCnt, and the error text otherwise,
    ''' closing the connection either way. If cnnBDCnt is already open, it returns an empty string
    ''' without testing.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDCnt.State = ConnectionState.Open Then
        Else
            Try
                cnnBDCnt.ConnectionString = strCnnBDCnt
                cnnBDCnt.Open()
                bolSta(intK) = True
                Return ""
            Catch ex As Exception
                bolSta(intK) = False
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""

    End Function

    ''' <summary>
    ''' Disables print and enables calculate, so a changed selection must be recalculated before it
    ''' can be printed.
    ''' </summary>
    Private Sub Iniciar_botones()
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = True
    End Sub

End Class
End Namespace
