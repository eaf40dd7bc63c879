' Builds an annual income statement grid from the rows of vwResAnual, taken in aOrd order. Each
' row gets twelve month columns and an annual Tot, computed either from debit and credit sums in
' vwDiaGrl for an account prefix or from a formula over the subtotals of earlier rows. Calcular,
' and unticking chkDll, reload the grid and start Bw1 on a worker thread. Bw1 runs one monthly
' pass per month up to the chosen one, then one cumulative pass for Tot, and RunWorkerCompleted
' rebinds the grid and restores the shared modMesOpe. Dollar mode divides month values by the
' per-month rates that Leer_Parametros reads at load. Each print hands a DataView and a report
' number to one shared report form through module variables.
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_EdoResAnu2
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlClient.SqlConnection
    ''' <summary>
    ''' Connection used by every month and cumulative sum query on the worker thread; it is opened
    ''' in Bw1_DoWork and closed in Bw1_RunWorkerCompleted.
    ''' </summary>
    Dim cnnBDCntSum2 As New SqlClient.SqlConnection
    Dim cnnBDCntCdx5 As New SqlClient.SqlConnection
    Dim cnnBDCntCdxRes As New SqlClient.SqlConnection
    Dim cnnBDCntCdxTot As New SqlClient.SqlConnection
    Dim cnnBDCntTot As New SqlClient.SqlConnection
    Dim cnnBDCntMay As New SqlClient.SqlConnection
    ''' <summary>
    ''' Opened only inside Crear_ResultadosDlls, so Calcular_Rubro can run only while that method
    ''' holds it open.
    ''' </summary>
    Dim cnnBDCntRub As New SqlClient.SqlConnection
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim davCdx As New DataView
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable
    Dim davCdx3 As New DataView
    Dim datCdx3 As New DataTable
    Dim strCdx As String
    Dim dapCdx5 As New SqlClient.SqlDataAdapter
    Dim dasCdx5 As New DataSet
    Dim davCdx5 As New DataView
    Dim datCdx5 As New DataTable
    Dim strCdx5 As String
    Dim cmdRub As New SqlClient.SqlCommand
    Dim strRub As String
    Dim dapCdxTot As New SqlClient.SqlDataAdapter
    Dim dasCdxTot As New DataSet
    Dim davCdxTot As New DataView
    Dim strCdxTot As String
    Dim dapMay As New SqlClient.SqlDataAdapter
    Dim dasMay As New DataSet
    Dim datMay As New DataTable
    Dim strMay As String
    Dim dapTot As New SqlClient.SqlDataAdapter
    Dim dasTot As New DataSet
    Dim strTot As String
    Dim strSum2 As String, cmdSum2 As New SqlClient.SqlCommand
    ''' <summary>
    ''' One report form instance is reused for every print; each print path sets modRep,
    ''' modDataView, modMon and modFecSta just before showing it modally.
    ''' </summary>
    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Dim strPrm As String, strClave As String = "0001"
    Dim strClaveParametros As String
    Dim intMensaje As Integer, intI As Integer, bolNuevoCdx As Boolean
    Dim strCtaContab As String, bolExisteMay As Boolean
    ''' <summary>
    ''' These counters and totals are form fields, not locals, so the worker thread and every helper
    ''' share them. decTot and decSum carry each computed amount from the sum helpers to the row
    ''' writers, and intI is reused by several loops, so a method that loops on intI must not call
    ''' another one that does.
    ''' </summary>
    Dim decTot As Decimal, decAct As Decimal, decPas As Decimal, decCap As Decimal, decRes As Decimal, intJ As Integer, intP As Integer, intM As Integer, intL As Integer, intMaxL As Integer
    Dim intReg As Integer, intLen As Integer, dr1 As DataRow, dr2 As DataRow
    Dim strCta1 As String, strNom1 As String, strTot1 As String
    Dim strCta2 As String, strNom2 As String, strTot2 As String
    Dim strCta As String, strNom As String, strCtaX As String, strNumX As String
    Dim strReg1 As String, strReg2 As String, strNum1 As String, strNum2 As String
    Dim strFor1 As String, strFor2 As String, strCtaMay As String, strNomMay As String
    Dim decTot1 As Decimal, decTot2 As Decimal, decSum As Decimal, strSig As String, strSigA As String, strSigS As String
    Dim strMesOpeAnt As String, strFiltro As String, strReg As String, StrTc As String
    ''' <summary>
    ''' decSubTot holds subtotals keyed by a row's aNum1 value (slots 0 to 100), written by one row
    ''' and read by later formula rows. decRub uses slots 1 and 2 for income and expense of a month.
    ''' </summary>
    Dim strMon As String, strMes As String, decSubTot(100) As Decimal, decRub(3) As Decimal
    Dim decRubro As Decimal, decDebe As Decimal, decHaber As Decimal, decDeb As Decimal, decHab As Decimal
    Dim intPer As Integer, intMes As Integer, intS As Integer, intCon As Integer, intMax As Integer, intMaxMes As Integer, intPos As Integer
    ''' <summary>
    ''' decTc uses slots 1 to 12, one divisor per month, filled by Leer_Parametros; slot 0 is not
    ''' used.
    ''' </summary>
    Dim decMes(13) As Decimal, decTc(12) As Decimal, decIng As Decimal, decEgr As Decimal, decUti As Decimal, decImp As Decimal
    Dim decCto As Decimal, decGto As Decimal
    Dim decSum2 As Decimal, decFac As Decimal, strOrd As String, Respuesta As Object

    'Para la impresión
    Dim strMesOpeA As String, strNomMesA As String, strAnoA As String   'Respecto a la operación

    Dim claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Loads the parameter row before the grid, because the month rates and report row keys it
    ''' reads are needed by the dollar and pie chart paths later.
    ''' </summary>
    Private Sub frmCnt_EdoResAnu2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Primeramente for3 la imagen dentro del Pictu3 para poder visualizarla ya que si se visuali3 directamente en el form
        'Al querer recorrer los controles con un loop for automáticamente te marca un error ya que como es imagen
        'cargada automáticamente empieza a tener problemas y no puedes reco3er los controles solo accesando uno por uno
        'mediante la propiedad .controls.item(0) pero resulta muy tardado debido a que los controles que contiene el form
        'es muy grande y muchos controles están protegidos o tienen un nombre extraño aun cuando se cargaron mediante
        'la propiedad de VB.

        'Paso 1: cargar la imagen directamente al pic3 (ver nombre del pic3 pueden cambiar)
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        'Fin del código de la imagen


        modCtaContab = ""
        strClaveParametros = "0001"
        Leer_Parametros()
        Cursor.Current = Cursors.WaitCursor
        Exhibe_Grid()
        Cursor.Current = Cursors.Default
        intCon = 0
        If grdCdx.CurrentRowIndex <> -1 Then
            ' Selecting the first row and calling Asigna_Campos sets intCon and modNomCta for that
            ' row right away.
            grdCdx.Select(0)
            Asigna_Campos()
        End If

        lblNomMes.Text = modNomMes

        ' Pads the operating month to two digits, for example "7" becomes "07", so that the CInt
        ' below and the later string comparisons on aMes see a uniform value.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
        ' Printing stays disabled until a calculation finishes; Calcular is enabled.
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(8).Enabled = True
        dtpFecImp.Value = Today.Date
        ' The default month is the one before the operating month. "07" gives index 5, and
        ' Calcular then processes months 1 to 6. January and February both give index 0, which is
        ' month 1.
        Select Case CInt(modMesOpe)
            Case 1, 2
                cmbMes.SelectedIndex = 0
            Case Else
                cmbMes.SelectedIndex = CInt(modMesOpe) - 2
        End Select
        dtpFecImp.Focus()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The toolbar index chooses the action: 2 prints the grid, 4 prints a bar chart of the
        ' selected row, 6 prints the pie chart totals, and 8 recalculates.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2  'Imprimir
                    'Contempla cualquier situación de estructura
                    'Lo que modifica estructuras en arreglos, no se usan vistas para exhibir datos
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' modRep tells the shared report form which layout to use: 20 here, 21 for the
                    ' bar chart and 22 for the pie chart.
                    modRep = 20
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    If chkDll.Checked Then
                        modMon = "1"
                        strMon = "Dólares"
                    Else
                        modMon = "0"
                        strMon = ""
                    End If
                    ' The dates are compared as short date strings, so the time of day is ignored.
                    ' Any print date other than today sets modFecSta to "f".
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    ' The grid's own view is handed to the report form, so the report shows the
                    ' values currently in the grid, whether pesos or dollars.
                    modDataView = davCdx
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Estado de Resultados Anual. " + strMon
                    Registra_seguridad()
                    bolNuevoCdx = True
                Catch excepcion As Exception
                    MessageBox.Show(excepcion.Message.ToString)
                End Try
                Cursor.Current = Cursors.Default

            Case 4  'Imprimir gráfica de barras 
                    'Contempla cualquier situación de estructura
                    'Lo que modifica estructuras en arreglos, no se usan vistas para exhibir datos
                Cursor.Current = Cursors.WaitCursor

                modRep = 21
                intS = grdCdx.CurrentRowIndex
                ' Clone copies only the structure and ImportRow copies each row in view order. The
                ' filter below therefore acts on a separate table and the grid keeps all its rows.
                ' After this line datCdx no longer refers to the grid's table.
                datCdx = davCdx.Table.Clone
                For intI = 0 To davCdx.Count - 1
                    datCdx.ImportRow(davCdx.Item(intI).Row)
                Next intI

                davCdx2 = New DataView
                davCdx2 = datCdx.DefaultView
                ' The filter keeps only the row whose aCon matches the selected grid row.
                ' PreparaStr quotes the value, so 12 gives "(aCon = '12')".
                strFiltro = "(aCon = " + PreparaStr(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCon").ToString.Trim) + ")"
                davCdx2.RowFilter = strFiltro
                'Convertir a dólares
                If chkDll.Checked Then
                    'Convertir a dólares
                    ' The copied rows already hold the dollar figures shown in the grid.
                End If
                'fin de conversión a dólares
                Try
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    If chkDll.Checked Then
                        modMon = "1"
                        strMon = "Dólares"
                    Else
                        modMon = "0"
                        strMon = ""
                    End If
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    modDataView = davCdx2
                    frmImpCatalogo.ShowDialog()
                    If chkDll.Checked Then
                        'Conversión a dólares
                        strFiltro = ""
                        ' After a dollar-mode print the filter on the copied view is cleared.
                        davCdx2.RowFilter = strFiltro
                        'fin de conversión a dólares
                    End If
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de Barras de Estado de Resultados Anual. " + strMon
                    Registra_seguridad()
                    ' Puts the grid selection back on the row that was current before printing.
                    grdCdx.Select(intS)
                Catch excepcion As Exception
                    MessageBox.Show(excepcion.Message.ToString)

                End Try
                Cursor.Current = Cursors.Default

            Case 6  'Imprimir gráfica de pastel
                    'Contempla cualquier situación de estructura
                    'Lo que modifica estructuras en arreglos, no se usan vistas para exhibir datos
                Cursor.Current = Cursors.WaitCursor
                modPeriodo = modNomMes
                modRep = 22

                'Convertir a dólares
                If chkDll.Checked Then
                    ' Both builders leave their result in davCdxTot, which is handed to the report
                    ' form below. The dollar builder queries month by month, while the peso
                    ' builder reads the annual Tot already in the grid.
                    Crear_ResultadosDlls()
                Else
                    Crear_Resultados()
                End If
                'fin de conversión a dólares
                Try
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    If chkDll.Checked Then
                        modMon = "1"
                        strMon = "Dólares"
                    Else
                        modMon = "0"
                        strMon = ""
                    End If
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    modDataView = davCdxTot
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de Pastel de Estados de Resultados. " + strMon
                    Registra_seguridad()
                Catch excepcion As Exception
                    MessageBox.Show(excepcion.Message.ToString)

                End Try
                Cursor.Current = Cursors.Default

            Case 8  'Calcular
                    'Contempla cualquier situación de estructura
                    'Lo que modifica estructuras en arreglos, no se usan vistas para exhibir datos
                Cursor.Current = Cursors.WaitCursor
                ' The grid is reloaded from the database before recalculating, so values
                ' previously divided for dollars are replaced with fresh rows.
                Exhibe_Grid()
                intMax = (cmbMes.SelectedIndex + 2) * davCdx.Count
                ' Index 0 of cmbMes is January, so intMaxMes is the number of months to process.
                ' The value assigned to intMax here becomes the progress bar maximum.
                intMaxMes = cmbMes.SelectedIndex + 1
                intMax = intMaxMes
                Parametros_ProgressBar()
                btnCancelar.Visible = True

                'Todo el proceso se controla mediante el componente background de VB
                'y se inicializan los métodos que controlan los malos pasos, etc.
                'Fijar propiedades para que funcione BackgroundWorker
                Bw1.WorkerReportsProgress = True
                Bw1.WorkerSupportsCancellation = True

                ' The grid is unbound while the worker writes into the table from another thread,
                ' and rebound in Bw1_RunWorkerCompleted. The toolbar and chkDll are disabled so
                ' that no second run is started while Bw1 is busy.
                grdCdx.DataSource = Nothing
                tbaPrincipal.Enabled = False
                chkDll.Enabled = False
                'Dispara el proceso
                Bw1.RunWorkerAsync()
        End Select

    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick, so any selection change by mouse refreshes intCon and
    ''' modNomCta.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            Asigna_Campos()
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub


    Private Sub chkDll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDll.CheckedChanged
        Cursor.Current = Cursors.WaitCursor
        ' Ticking converts the figures in place. Unticking cannot reverse the division, so it
        ' reloads the grid and recalculates the peso figures on the worker thread, as Calcular
        ' does.
        If chkDll.Checked Then
            Calcular_Dolares()
        Else
            Exhibe_Grid()
            intMax = (cmbMes.SelectedIndex + 2) * davCdx.Count
            intMaxMes = cmbMes.SelectedIndex + 1
            intMax = intMaxMes
            Parametros_ProgressBar()
            btnCancelar.Visible = True

            'Todo el proceso se controla mediante el componente background de VB
            'y se inicializan los métodos que controlan los malos pasos, etc.
            'Fijar propiedades para que funcione BackgroundWorker
            Bw1.WorkerReportsProgress = True
            Bw1.WorkerSupportsCancellation = True

            grdCdx.DataSource = Nothing
            tbaPrincipal.Enabled = False
            chkDll.Enabled = False
            'Dispara el proceso
            Bw1.RunWorkerAsync()
        End If
    End Sub


    Private Sub Bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        ' Saves the operating month, because the loop below overwrites modMesOpe and
        ' Bw1_RunWorkerCompleted restores it from this value.
        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") + modMesOpe

        'Proceso
        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        ' The three connections opened here are closed and disposed in Bw1_RunWorkerCompleted,
        ' whatever the outcome of the run.
        cnnBDCntTot.Open()
        cnnBDCntCdx5.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx5.Open()
        cnnBDCntSum2.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum2.Open()

        'Por período a calcular
        intPer = 1
        ' Monthly pass: intPer = 1 makes Calcular_Saldos write each result into the column of
        ' month intMes.
        For intMes = 1 To intMaxMes
            ' Cancellation is checked only between months, so a month already started always
            ' finishes.
            If Bw1.CancellationPending Then
                e.Cancel = True
                Exit For
            Else
                ' The progress value is the month number, which matches the bar maximum intMaxMes
                ' set before the run.
                Bw1.ReportProgress(intMes)
                ' Two-digit month, for example 3 becomes "03", matched exactly against aMes by
                ' Calcular_SaldosMes.
                modMesOpe = StrDup(2 - Len(intMes.ToString.Trim), "0") + intMes.ToString.Trim
                Calcular_Saldos()
            End If
        Next
        ' intPer = 2 switches Calcular_SaldosCuenta to the cumulative queries and makes the
        ' writers store results in Tot instead of a month column.
        intPer = 2
        ' After a For loop that runs to the end, intMes is one past intMaxMes, so this annual pass
        ' asks for every month below that value. Example: Septiembre gives intMaxMes 9, intMes 10
        ' and modMesOpe "10", and aMes < '10' takes months 01 to 09. A cancel leaves the loop
        ' early and skips this pass.
        If e.Cancel Then Exit Sub
        modMesOpe = StrDup(2 - Len(intMes.ToString.Trim), "0") + intMes.ToString.Trim

        Calcular_Saldos()

    End Sub

    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        ' Rebinds the grid unbound in the toolbar and checkbox handlers, now showing the values
        ' the worker wrote.
        grdCdx.DataSource = davCdx
        tbaPrincipal.Enabled = True
        chkDll.Enabled = True
        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()
        cnnBDCntCdx5.Close()
        cnnBDCntCdx5.Dispose()
        cnnBDCntSum2.Close()
        cnnBDCntSum2.Dispose()
        ' The month loop overwrote the shared modMesOpe; every outcome puts back the value saved in Bw1_DoWork.
        modMesOpe = StrDup(2 - Len(strMesOpeAnt.Trim), "0") + strMesOpeAnt.Trim
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            tbaPrincipal.Buttons(2).Enabled = False
            tbaPrincipal.Buttons(8).Enabled = True
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf e.Error IsNot Nothing Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else
            ' The worker always writes peso figures, so dollar mode converts them only after a
            ' successful run.
            If chkDll.Checked Then
                Calcular_Dolares()
            End If
            If davCdx.Count > 0 Then
                grdCdx.Select(0)
                Asigna_Campos()
            End If
            Beep()
            ' A successful run enables printing and disables Calcular until cmbMes changes, which
            ' re-enables it.
            tbaPrincipal.Buttons(2).Enabled = True
            tbaPrincipal.Buttons(8).Enabled = False
            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
        End If
        ' Resetting to 0 leaves the bar ready for the next run whatever the outcome.
        PBar1.Value = 0
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' CancelAsync only sets CancellationPending; Bw1_DoWork sees it at the start of the next
        ' month.
        Bw1.CancelAsync()
    End Sub

    ''' <summary>
    ''' Computes one value per grid row for the current pass. aReg1 selects the method: 0 uses an
    ''' account prefix, 1 a formula of account prefixes, 2 a sum of earlier subtotals, 3 a blank
    ''' row, and 4 a factor times a subtotal. Rows are handled in aOrd order, so a formula row sees
    ''' subtotals written by earlier rows in this pass. Slots that no row has written yet in this
    ''' pass keep values from a previous pass.
    ''' </summary>
    Private Sub Calcular_Saldos()
        For intI = 0 To davCdx.Count - 1
            Try
                ' Rows are read by position from the table while the count comes from davCdx. This
                ' relies on the view being unsorted and unfiltered, so both follow the aOrd order
                ' of the fill.
                dr1 = dasCdx.Tables("tblGrid").Rows(intI)
                Try
                    ' A null field cannot be assigned to a String, and the defaults stand in for
                    ' it. A register of "0" makes the row type 0, and the account "0000" starts
                    ' with 0, so it matches no prefix case and nothing is written.
                    strReg1 = dr1("aReg1")
                Catch excepcion As Exception
                    strReg1 = "0"
                End Try
                Try
                    strCta1 = dr1("aCta1")
                Catch excepcion As Exception
                    strCta1 = "0000"
                End Try
                Try
                    strNum1 = dr1("aNum1")
                Catch excepcion As Exception
                    strNum1 = "00"
                End Try
                Try
                    strFor1 = dr1("aFor1")
                Catch excepcion As Exception
                    strFor1 = "0"
                End Try
                Select Case Val(strReg1)
                    Case 0
                        ' The first digit of the account sets the sign multiplier intM. Prefixes
                        ' 2, 3 and 4 give -1, so the row shows credits minus debits; prefixes 1
                        ' and 5 give +1, debits minus credits.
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
                                        dr1("Tot") = decTot
                                End Select

                            Case 1, 5
                                intM = 1
                                strCtaX = strCta1.Trim
                                intLen = Len(strCtaX)
                                Calcular_SaldosCuenta()
                                Select Case intPer
                                    Case 1
                                        AsignaDecTot_Mes()
                                    Case 2
                                        dr1("Tot") = decTot
                                End Select
                                decSubTot(Val(strNum1)) = decSum
                        End Select
                    Case 1
                        ' A type 1 formula is a list of account prefixes joined by + or -. For
                        ' "4101+5101" (length 9), the '+' at position 5 yields "4101" with sign
                        ' "+", and the last position yields "5101" (Mid from 6 for 4 characters).
                        ' decSum is then the total of 4101 plus the total of 5101.
                        strFor1 = dr1("aFor1").trim
                        intL = Len(strFor1.Trim)
                        'Determinando las cuentas de la formula
                        decSum = 0
                        intP = 1
                        strSigS = "+"
                        For intJ = 1 To intL
                            ' A term ends at each sign and at the final character. The sign found
                            ' at the end of one term is kept in strSigS and applied to the next
                            ' term through strSigA.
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
                                ' intM changes only for a term starting with 4 or 5; any other
                                ' first digit keeps the multiplier from the previous step.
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
                                ' The running sum is written after every term, so the last write,
                                ' after the final term, holds the complete formula value.
                                Select Case intPer
                                    Case 1
                                        AsignaDecSum_Mes()
                                    Case 2
                                        dr1("Tot") = decSum
                                End Select
                                decSubTot(Val(strNum1)) = decSum

                            End If
                        Next intJ

                    Case 2

                        strFor1 = dr1("aFor1").trim
                        ' A type 2 formula is a chain of two-digit subtotal numbers separated by
                        ' one sign character. "01+03-05" has length 8, so intL = (8 + 1) / 3 = 3
                        ' terms.
                        intL = (Len(strFor1.Trim) + 1) / 3
                        'Determinando las cuentas de la formula
                        decSum = 0
                        decFac = 0
                        intPos = InStr(strFor1, "*")
                        For intJ = 1 To intL
                            ' Term intJ starts at character 3*(intJ-1)+1 and its sign is the
                            ' character just before it. For "01+03-05" this gives "01", then
                            ' "+03", then "-05", so decSum = slot 1 + slot 3 - slot 5.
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
                        Next intJ
                        Select Case intPer
                            Case 1
                                AsignaDecSum_Mes()
                            Case 2
                                dr1("Tot") = decSum
                        End Select
                        decSubTot(Val(strNum1)) = decSum

                    Case 3
                        ' A type 3 row only has its text fields blanked and gets no amount; it
                        ' also leaves decSubTot unchanged.
                        dr1("aReg1") = "3"
                        dr1("aCta1") = ""
                        dr1("aNom1") = ""
                        dr1("aNum1") = ""
                        dr1("aFor1") = ""

                    Case 4
                        strFor1 = dr1("aFor1").trim
                        'Determinando las cuentas de la formula
                        decSum = 0
                        decFac = 0
                        intPos = InStr(strFor1, "*")

                        ' A type 4 formula is "factor*subtotal number" and the factor is divided
                        ' by 10000. "2500*03" gives intPos 5, decFac 0.25 and strNumX "03", so
                        ' decSum = 0.25 times slot 3. Without a '*' the row gets 0.
                        If intPos <> 0 Then
                            Try
                                decFac = CDec(Mid(strFor1, 1, intPos - 1)) / 10000
                            Catch excepcion As Exception
                                decFac = 0
                            End Try
                            Try
                                strNumX = Mid(strFor1, intPos + 1)
                            Catch excepcion As Exception
                                strNumX = "0"
                            End Try
                            decSum = decFac * decSubTot(Val(strNumX))
                        End If

                        Select Case intPer
                            Case 1
                                AsignaDecSum_Mes()
                            Case 2
                                dr1("Tot") = decSum
                        End Select
                        decSubTot(Val(strNum1)) = decSum

                End Select
            Catch excepcion As Exception
                MessageBox.Show(excepcion.Message.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Takes its inputs from fields set by the caller: strCtaX (the prefix), intLen (its length),
    ''' intM (the sign) and intPer (the pass). It returns its result in decTot.
    ''' </summary>
    Private Sub Calcular_SaldosCuenta()
        ' Only prefixes of 4, 9, 14 or 19 characters are queried. Any other length runs no query,
        ' and decTot is 0.
        Select Case Len(strCtaX)
            Case 4, 9, 14, 19
                Select Case intPer
                    Case 1    'Calcular saldos a la fecha
                        Calcular_SaldosMes()
                    Case 2    'Calcular saldos acumulados al año
                        Calcular_SaldosAcum()
                End Select
            Case Else
                decTot = 0
        End Select

    End Sub


    Private Sub Calcular_SaldosMes()
        ' Two scalar queries sum debits and credits for every account starting with the prefix in
        ' month modMesOpe, leaving out entries whose aCve begins with "PA". The prefix length and
        ' the text go in as parameters, so LEFT compares exactly intLen characters.
        strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, @intLen) = @strCta AND aMes = @strMes AND LEFT(aCve,2) <> " + PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        cmdSum2.Parameters.AddWithValue("@intLen", intLen)
        cmdSum2.Parameters.AddWithValue("@strCta", strCtaX.Trim)
        cmdSum2.Parameters.AddWithValue("@strMes", modMesOpe.Trim)
        Try
            ' SUM over no matching entries returns NULL, which arrives as DBNull. Converting it to
            ' Decimal throws InvalidCastException, which is taken as 0 here. Other errors go up to
            ' the per-row handler in Calcular_Saldos.
            decSum2 = cmdSum2.ExecuteScalar
        Catch excepcion As InvalidCastException
            decSum2 = 0
        End Try
        decDeb = decSum2
        strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, @intLen) = @strCta AND aMes = @strMes AND LEFT(aCve,2) <> " + PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        cmdSum2.Parameters.AddWithValue("@intLen", intLen)
        cmdSum2.Parameters.AddWithValue("@strCta", strCtaX.Trim)
        cmdSum2.Parameters.AddWithValue("@strMes", modMesOpe.Trim)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch excepcion As InvalidCastException
            decSum2 = 0
        End Try
        decHab = decSum2
        ' With debits 100, credits 250 and intM -1, decTot = -1 * (100 - 250) = 150.
        decTot = intM * (decDeb - decHab)
    End Sub

    Private Sub Calcular_SaldosAcum()
        ' The cumulative version uses aMes < modMesOpe, a string comparison that stays in month
        ' order only because both sides have two digits ("09" < "10").
        strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, @intLen) = @strCta AND aMes < @strMes AND LEFT(aCve,2) <> " + PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        cmdSum2.Parameters.AddWithValue("@intLen", intLen)
        cmdSum2.Parameters.AddWithValue("@strCta", strCtaX.Trim)
        cmdSum2.Parameters.AddWithValue("@strMes", modMesOpe.Trim)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch excepcion As InvalidCastException
            decSum2 = 0
        End Try
        decDeb = decSum2
        strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, @intLen) = @strCta AND aMes < @strMes AND LEFT(aCve,2) <> " + PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        cmdSum2.Parameters.AddWithValue("@intLen", intLen)
        cmdSum2.Parameters.AddWithValue("@strCta", strCtaX.Trim)
        cmdSum2.Parameters.AddWithValue("@strMes", modMesOpe.Trim)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch excepcion As InvalidCastException
            decSum2 = 0
        End Try
        decHab = decSum2
        decTot = intM * (decDeb - decHab)
    End Sub

    ''' <summary>
    ''' intMes selects the month column that receives decTot. Values outside 1 to 12 write nothing.
    ''' </summary>
    Private Sub AsignaDecTot_Mes()
        Select Case intMes
            Case 1
                dr1("Ene") = decTot
            Case 2
                dr1("Feb") = decTot
            Case 3
                dr1("Mar") = decTot
            Case 4
                dr1("Abr") = decTot
            Case 5
                dr1("May") = decTot
            Case 6
                dr1("Jun") = decTot
            Case 7
                dr1("Jul") = decTot
            Case 8
                dr1("Ago") = decTot
            Case 9
                dr1("Sep") = decTot
            Case 10
                dr1("Oct") = decTot
            Case 11
                dr1("Nov") = decTot
            Case 12
                dr1("Dic") = decTot
        End Select
    End Sub

    ''' <summary>
    ''' Same column selection as AsignaDecTot_Mes, but it writes the formula result decSum.
    ''' </summary>
    Private Sub AsignaDecSum_Mes()
        Select Case intMes
            Case 1
                dr1("Ene") = decSum
            Case 2
                dr1("Feb") = decSum
            Case 3
                dr1("Mar") = decSum
            Case 4
                dr1("Abr") = decSum
            Case 5
                dr1("May") = decSum
            Case 6
                dr1("Jun") = decSum
            Case 7
                dr1("Jul") = decSum
            Case 8
                dr1("Ago") = decSum
            Case 9
                dr1("Sep") = decSum
            Case 10
                dr1("Oct") = decSum
            Case 11
                dr1("Nov") = decSum
            Case 12
                dr1("Dic") = decSum
        End Select
    End Sub

    ''' <summary>
    ''' Copies aCon and the trimmed aNom1 of the current grid row into intCon and the module
    ''' variable modNomCta; this needs a valid CurrentRowIndex.
    ''' </summary>
    Private Sub Asigna_Campos()
        intCon = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCon")
        modNomCta = davCdx.Item(grdCdx.CurrentRowIndex).Item("aNom1")
        modNomCta = modNomCta.Trim
    End Sub

    Private Sub Exhibe_Grid()
        Try
            ' Clear first so that Fill does not add the rows again to those of a previous load. Unbound
            ' while refilled: Mono's DataGrid keeps the rows of the old fill otherwise.
            grdCdx.DataSource = Nothing : dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' ORDER BY aOrd fixes the row order that Calcular_Saldos and Buscar_StrOrd rely on
            ' when they read rows by position.
            strCdx = "SELECT * FROM vwResAnual ORDER BY aOrd"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCnt)
            dapCdx.Fill(dasCdx, "tblGrid")
            datCdx = dasCdx.Tables("tblGrid")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx
            If grdCdx.CurrentRowIndex <> -1 Then
                grdCdx.Select(0)
                Asigna_Campos()
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            ' The connection is closed and disposed whether or not the fill succeeded, and the row
            ' count label is still updated afterwards.
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Builds the peso pie chart data. It loads the rows of vwGre, then copies into them the annual
    ''' Tot of four grid rows whose aOrd keys come from the parameter row read at load.
    ''' </summary>
    Private Sub Crear_Resultados()
        Try
            dasCdxTot.Clear()
            cnnBDCntCdxTot.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxTot.Open()
            strCdxTot = "SELECT * FROM vwGre"
            dapCdxTot.SelectCommand = New SqlClient.SqlCommand(strCdxTot, cnnBDCntCdxTot)
            dapCdxTot.Fill(dasCdxTot, "tblTotGre")
            davCdxTot = New DataView
            davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            dapCdxTot.Dispose()
            cnnBDCntCdxTot.Close()
            cnnBDCntCdxTot.Dispose()
        End Try

        'busca el total del renglón de ingresos
        strOrd = modResIng
        ' Keys are padded to three digits to match aOrd, so "7" becomes "007". The default "000"
        ' from Leer_Parametros finds a row only if one has that aOrd.
        strOrd = StrDup(3 - Len(strOrd), "0") + strOrd
        Buscar_StrOrd()
        decIng = decImp

        'busca el total del renglón de costo
        strOrd = modResCto
        strOrd = StrDup(3 - Len(strOrd), "0") + strOrd
        Buscar_StrOrd()
        decCto = decImp

        'busca el total del renglón de gastos
        strOrd = modResGto
        strOrd = StrDup(3 - Len(strOrd), "0") + strOrd
        Buscar_StrOrd()
        decGto = decImp

        'busca el total del renglón de resultado
        strOrd = modResRes
        strOrd = StrDup(3 - Len(strOrd), "0") + strOrd
        Buscar_StrOrd()
        decRes = decImp

        ' Only the first four rows of the chart table are filled, in the order income, cost,
        ' expense, result; any further row keeps the value it was loaded with.
        For intI = 0 To davCdxTot.Count - 1
            Try
                dr1 = dasCdxTot.Tables("tblTotGre").Rows(intI)
                Select Case intI
                    Case 0
                        dr1("aTot") = decIng
                    Case 1
                        dr1("aTot") = decCto
                    Case 2
                        dr1("aTot") = decGto
                    Case 3
                        dr1("aTot") = decRes
                End Select
            Catch excepcion As Exception
                MessageBox.Show(excepcion.Message.ToString)
            End Try
        Next
        davCdxTot = New DataView
        davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
    End Sub

    ''' <summary>
    ''' Runs the command text in strRub on cnnBDCntRub, which the caller must already have opened.
    ''' On an error the message is shown and decRubro keeps its previous value.
    ''' </summary>
    Private Sub Calcular_Rubro()
        Try
            cmdRub = New SqlClient.SqlCommand(strRub, cnnBDCntRub)
            decRubro = cmdRub.ExecuteScalar
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            cmdRub.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Linear scan of the grid rows for the first aOrd equal to strOrd; decImp is 0 when none
    ''' matches. The annual Tot is read, so it holds the figures of the last calculation.
    ''' </summary>
    Private Sub Buscar_StrOrd()
        decImp = 0
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblGrid").Rows(intI)
                If dr1("aOrd") = strOrd Then
                    decImp = dr1("Tot")
                    Exit For
                End If
            Catch excepcion As Exception
                MessageBox.Show(excepcion.Message.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Builds the dollar pie chart data month by month from sp_ResMes rather than from the grid,
    ''' converting each month at its own rate. Three rows are filled: income, expense and their
    ''' difference.
    ''' </summary>
    Private Sub Crear_ResultadosDlls()
        Try
            dasCdxTot.Clear()
            cnnBDCntCdxTot.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxTot.Open()
            strCdxTot = "SELECT * FROM vwGre"
            dapCdxTot.SelectCommand = New SqlClient.SqlCommand(strCdxTot, cnnBDCntCdxTot)
            dapCdxTot.Fill(dasCdxTot, "tblTot")
            davCdxTot = New DataView
            davCdxTot = dasCdxTot.Tables("tblTot").DefaultView
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            dapCdxTot.Dispose()
            cnnBDCntCdxTot.Close()
            cnnBDCntCdxTot.Dispose()
        End Try

        ' The month loop overwrites modMesOpe, so it is saved here and restored after the loop.
        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") + modMesOpe
        decIng = 0
        decEgr = 0
        decUti = 0
        cnnBDCntRub.ConnectionString = modstrcnnBDCnt
        cnnBDCntRub.Open()
        Try
        ' Covers months 1 to the month chosen in cmbMes, the same range as Calcular.
        For intMes = 1 To cmbMes.SelectedIndex + 1
            modMesOpe = StrDup(2 - Len(intMes.ToString.Trim), "0") + intMes.ToString.Trim
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
            Calcular_decResDlls()
            ' Each month is converted at its own rate before it is added. With income 2000,
            ' expense 1500 and rate 20, the month adds 100, 75 and 25.
            decRub(1) = decRub(1) / decTc(intMes)
            decRub(2) = decRub(2) / decTc(intMes)
            decRes = decRub(1) - decRub(2)
            decIng = decIng + decRub(1)
            decEgr = decEgr + decRub(2)
            decUti = decUti + decRes
        Next
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            cnnBDCntRub.Close()
            cnnBDCntRub.Dispose()
        End Try

        modMesOpe = StrDup(2 - Len(strMesOpeAnt.Trim), "0") + strMesOpeAnt.Trim
        ' Only the first three rows get values, in the order income, expense, result.
        For intI = 0 To davCdxTot.Count - 1
            Try
                dr1 = dasCdxTot.Tables("tblTot").Rows(intI)
                Select Case intI
                    Case 0
                        dr1("aTot") = decIng
                    Case 1
                        dr1("aTot") = decEgr
                    Case 2
                        dr1("aTot") = decUti
                End Select
            Catch excepcion As Exception
                MessageBox.Show(excepcion.Message.ToString)
            End Try
        Next
        davCdxTot = New DataView
        davCdxTot = dasCdxTot.Tables("tblTot").DefaultView

    End Sub

    ''' <summary>
    ''' Converts the grid to dollars in place. Each month of row types 0, 1, 2 and 4 is divided by
    ''' that month's rate, so Ene 2000 at rate 20 becomes 100. Tot is then rebuilt as the sum of the
    ''' converted months instead of being converted itself. Type 3 rows and any row that raises an
    ''' error are left unchanged.
    ''' </summary>
    Private Sub Calcular_Dolares()
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblGrid").Rows(intI)
                Try
                    strReg = dr1("aReg1")
                    Select Case Val(strReg)
                        Case 0, 1, 2, 4
                            dr1("Ene") = dr1("Ene") / decTc(1)
                            dr1("Feb") = dr1("Feb") / decTc(2)
                            dr1("Mar") = dr1("Mar") / decTc(3)
                            dr1("Abr") = dr1("Abr") / decTc(4)
                            dr1("May") = dr1("May") / decTc(5)
                            dr1("Jun") = dr1("Jun") / decTc(6)
                            dr1("Jul") = dr1("Jul") / decTc(7)
                            dr1("Ago") = dr1("Ago") / decTc(8)
                            dr1("Sep") = dr1("Sep") / decTc(9)
                            dr1("Oct") = dr1("Oct") / decTc(10)
                            dr1("Nov") = dr1("Nov") / decTc(11)
                            dr1("Dic") = dr1("Dic") / decTc(12)
                            dr1("Tot") = dr1("Ene") + dr1("Feb") + dr1("Mar") + dr1("Abr") + dr1("May") + dr1("Jun") + dr1("Jul") + dr1("Ago") + dr1("Sep") + dr1("Oct") + dr1("Nov") + dr1("Dic")
                    End Select
                Catch excepcion As Exception
                End Try
            Catch excepcion As Exception

            End Try

        Next
    End Sub

    ''' <summary>
    ''' Fills the tblTot table of dasTot from the query in strTot on cnnBDCntTot and copies aCta,
    ''' aNom and aTot of the first row into strCta, strNom and decTot. An empty result raises an
    ''' error that is shown in a message.
    ''' </summary>
    Private Sub Busca_Tot()
        Try
            dasTot.Clear()
            dapTot.SelectCommand = New SqlClient.SqlCommand(strTot, cnnBDCntTot)
            dapTot.Fill(dasTot, "tblTot")

            dr2 = dasTot.Tables("tblTot").Rows(0)
            strCta = dr2("aCta")
            strNom = dr2("aNom")
            decTot = dr2("aTot")

        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString)
        Finally
            dapTot.Dispose()
        End Try
    End Sub


    Private Sub Calcular_decResDlls()
        ' The arguments passed to sp_ResMes follow the same pairing as the prefix rule in
        ' Calcular_Saldos: "4" with sign "-1" for income and "5" with sign "1" for expense.
        strRub = "EXEC sp_ResMes " + PreparaStr("4") + "," + PreparaStr(modMesOpe) + "," + PreparaStr("-1")
        Calcular_Rubro()
        decRub(1) = decRubro
        strRub = "EXEC sp_ResMes " + PreparaStr("5") + "," + PreparaStr(modMesOpe) + "," + PreparaStr("1")
        Calcular_Rubro()
        decRub(2) = decRubro
        decRes = decRub(1) - decRub(2)
    End Sub

    ''' <summary>
    ''' Reads the parameter row whose CntPrm_Cve equals strClave. Ordinal columns 38 to 41 give the
    ''' aOrd keys of the pie chart rows, and ordinal columns 12 to 23 give the divisors for months 1
    ''' to 12.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm" + _
                    " WHERE CntPrm_Cve = " + PreparaStr(strClave)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        ' Each key has its own handler, so one null or non-text column gives "000"
                        ' for that key without stopping the rest.
                        modResIng = darCnt.GetString(38).Trim
                    Catch excepcion As Exception
                        modResIng = "000"
                    End Try
                    Try
                        modResCto = darCnt.GetString(39).Trim
                    Catch excepcion As Exception
                        modResCto = "000"
                    End Try
                    Try
                        modResGto = darCnt.GetString(40).Trim
                    Catch excepcion As Exception
                        modResGto = "000"
                    End Try
                    Try
                        modResRes = darCnt.GetString(41).Trim
                    Catch excepcion As Exception
                        modResRes = "000"
                    End Try
                    Try
                        'Leer las tasas del parámetro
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
                    Catch excepcion As Exception
                        MessageBox.Show(excepcion.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch excepcion As Exception
            MessageBox.Show(excepcion.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            ' The reader is closed before its connection, and only if ExecuteReader got as far as
            ' creating it.
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds an SQL literal. A blank or all-space value gives unquoted NULL. Otherwise single
    ''' quotes are doubled and the trimmed text is wrapped in quotes, so " a'b " becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Si está vacío regresar NULL
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        ' intMax must already hold the number of months; the worker reports the month number as
        ' the bar value.
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        ' Any month change re-enables Calcular, which a successful run had disabled.
        tbaPrincipal.Buttons(8).Enabled = True
    End Sub
End Class
End Namespace
