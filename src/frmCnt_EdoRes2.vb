' Builds an income-statement grid from the vwRes rows, works out monthly and year-to-date amounts
' for each row on a background worker, and prints either the statement or a chart of four headline
' figures. Loading fills the grid and reads four row ordinals from the CntPrm parameter row. The
' Calculate button starts Bw1, whose DoWork walks the grid rows twice through Calcular_Saldos:
' first it writes aTot1 for the selected month, then aTot2 accumulated up to that month. A row's
' amount comes from one of four sources: debit and credit sums over vwDiaGrl, an account formula,
' a total of earlier subtotals kept in decSubTot, or a factor applied to a subtotal. The print and
' chart buttons are enabled only after a run finishes without error or cancellation, and
' Crear_Resultados copies the headline amounts into the vwGre rows for the chart.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.ComponentModel
Namespace TeldeLio
Partial Public Class frmCnt_EdoRes2

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' Supplies the logo image shown in PicLogo when the form loads.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each query family has its own connection. The four opened in Bw1_DoWork stay open for the
    ''' whole calculation, and every branch of Bw1_RunWorkerCompleted closes them.
    ''' </summary>
    Private cnnBDCnt As New SqlClient.SqlConnection
    Private cnnBDCntSum2 As New SqlClient.SqlConnection
    Private cnnBDCntCdx5 As New SqlClient.SqlConnection
    Private cnnBDCntCdxTot As New SqlClient.SqlConnection
    Private cnnBDCntAct As New SqlClient.SqlConnection
    Private cnnBDCntPas As New SqlClient.SqlConnection
    Private cnnBDCntCap As New SqlClient.SqlConnection
    Private cnnBDCntTot As New SqlClient.SqlConnection
    Private cnnBDCntMay As New SqlClient.SqlConnection
    Private cnnBDCntRub As New SqlClient.SqlConnection
    Private cnnBDCntNatCta As New SqlClient.SqlConnection
    'Parametros
    Private dapCnt As New SqlClient.SqlDataAdapter
    Private darCnt As SqlClient.SqlDataReader
    Private cmdCnt As New SqlClient.SqlCommand
    Private strPrm As String
    'Arreglo
    Private dapCdx As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' dasCdx holds table tblGrid loaded from vwRes. Calculation reads and writes its rows by
    ''' index, and davCdx is its default view, bound to the grid.
    ''' </summary>
    Private dasCdx As New DataSet
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private strCdx As String
    Private dapCdx5 As New SqlClient.SqlDataAdapter
    Private dasCdx5 As New DataSet
    Private davCdx5 As New DataView
    Private datCdx5 As New DataTable
    Private strCdx5 As String
    Private cmdNatCta As New SqlClient.SqlCommand
    Private strNatCta As String
    Private strNat As String
    Private dapCdxTot As New SqlClient.SqlDataAdapter
    Private dasCdxTot As New DataSet
    Private davCdxTot As New DataView
    Private strCdxTot As String
    Private cmdRub As New SqlClient.SqlCommand
    Private strRub As String
    Private dapAct As New SqlClient.SqlDataAdapter
    Private dasAct As New DataSet
    Private cmdAct As New SqlClient.SqlCommand
    Private strAct As String
    Private davAct As New DataView
    Private datAct As New DataTable
    Private dapPas As New SqlClient.SqlDataAdapter
    Private dasPas As New DataSet
    Private cmdPas As New SqlClient.SqlCommand
    Private strPas As String
    Private davPas As New DataView
    Private datPas As New DataTable
    Private dapCap As New SqlClient.SqlDataAdapter
    Private dasCap As New DataSet
    Private cmdCap As New SqlClient.SqlCommand
    Private strCap As String
    Private davCap As New DataView
    Private datCap As New DataTable
    Private dapMay As New SqlClient.SqlDataAdapter
    Private dasMay As New DataSet
    Private datMay As New DataTable
    Private strMay As String
    Private dapTot As New SqlClient.SqlDataAdapter
    Private dasTot As New DataSet
    Private strTot As String
    Private strSum2 As String
    Private cmdSum2 As New SqlClient.SqlCommand
    ''' <summary>
    ''' One report dialog serves both print buttons; modRep is set to 18 or 22 before each showing.
    ''' </summary>
    Private frmImpCatalogo As New frmCnt_ImpReportes
    Private strClaveParametros As String
    Private intMensaje As Integer
    Private intI As Integer
    Private bolNuevoCdx As Boolean
    Private strCtaContab As String
    Private bolExisteMay As Boolean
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
    ''' <summary>
    ''' Two-digit month text compared against aMes. The zero padding keeps string comparisons such
    ''' as aMes &lt;= '09' in calendar order.
    ''' </summary>
    Private strMesOpe As String
    Private decTot1 As Decimal
    Private decTot2 As Decimal
    Private decSum As Decimal
    Private strSig As String
    Private strSigA As String
    Private strSigS As String
    Private decRubro As Decimal
    Private decDebe As Decimal
    Private decHaber As Decimal
    Private decDeb As Decimal
    Private decHab As Decimal
    ''' <summary>
    ''' 1 during the monthly pass and 2 during the accumulated pass. It picks both the sum query and
    ''' the target column, aTot1 or aTot2.
    ''' </summary>
    Private intPer As Integer
    Private intMax As Integer
    Private intPos As Integer
    Private strOrd As String
    Private decIng As Decimal
    Private decCto As Decimal
    Private decGto As Decimal
    Private decImp As Decimal
    Private decSum2 As Decimal
    Private decFac As Decimal
    Private Respuesta As Object
    'Parametros
    Private Sub frmCnt_EdoRes2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modCtaContab = ""
        ' Key of the parameter row read by Leer_Parametros.
        strClaveParametros = "0001"
        Cursor.Current = Cursors.WaitCursor
        strMesOpe = modMesOpe
        Exhibe_Grid()
        Cursor.Current = Cursors.Default
        If Not grdCdx.CurrentRowIndex = -1 Then
            grdCdx.Select(0)
        End If
        lblNomMes.Text = modNomMes
        ' Pads a one-digit month, so '3' becomes '03'.
        strMesOpe = StrDup(2 - Len(strMesOpe.Trim), "0") & strMesOpe.Trim
        dtpFecImp.Value = Today.Date
        Leer_Parametros()
        ' Print and chart stay disabled until a calculation finishes; only Calculate is available.
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = True
        Verificar_Mes()

        ' Selecting the stored month raises cmbMes_SelectedIndexChanged when the index actually
        ' changes, which reloads the grid through Exhibe_EdoFin.
        cmbMes.SelectedIndex = CInt(strMesOpe) - 1
        lblNomMes.Text = modNomMes
        dtpFecImp.Focus()
    End Sub
    Private strMesOpeA As String
    Private strNomMesA As String
    Private strAnoA As String
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The module-wide month, month name and year are saved here and restored at the end, so
        ' the combo's month is in effect only while this click is handled.
        strMesOpeA = modMesOpe : strNomMesA = modNomMes : strAnoA = modAno
        ' SelectedIndex 0 becomes month '1', which is then padded to '01' for strMesOpe.
        modMesOpe = (cmbMes.SelectedIndex + 1).ToString
        strMesOpe = StrDup(2 - Len(modMesOpe), "0") & modMesOpe
        modNomMes = CStr(cmbMes.SelectedItem)
        strAnoA = modAno
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 '   Botón para impresión.
                Cursor.Current = Cursors.WaitCursor
                Try
                    modRep = 18
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    ' modFecSta is 'f' only when the chosen print date differs from today.
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    ' The report is given the whole grid view, including the aTot1 and aTot2
                    ' values of the last calculation.
                    modDataView = davCdx
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Estado de Resultados. "
                    Registra_seguridad()
                    bolNuevoCdx = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
                Cursor.Current = Cursors.Default
            Case 4 '   Botón para impresión gráfica.
                Cursor.Current = Cursors.WaitCursor
                modRep = 22
                ' The headline amounts are rebuilt on every chart request, so the state of chkMes
                ' at click time decides between monthly and accumulated values.
                Crear_Resultados()
                Try
                    modFecImp = Today.Date.ToShortDateString
                    modFecSta = " "
                    If chkMes.Checked = True Then
                        modPeriodo = modNomMes
                    Else
                        modPeriodo = "ANUAL"
                    End If
                    modDataView = davCdxTot
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de Estado de Resultados. "
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
                Cursor.Current = Cursors.Default
            Case 6 '   Botón para Calcular.
                ' All three buttons are disabled while the worker runs; Bw1_RunWorkerCompleted
                ' re-enables them according to the outcome.
                tbaPrincipal.Buttons(2).Enabled = False
                tbaPrincipal.Buttons(4).Enabled = False
                tbaPrincipal.Buttons(6).Enabled = False
                ' Reloading discards the amounts of the previous run, so both passes start from
                ' fresh vwRes rows. Unbinding keeps the grid from drawing rows the worker is
                ' changing; the grid is rebound when the worker completes.
                Exhibe_Grid()
                grdCdx.DataSource = Nothing
                cmbMes.Enabled = False
                ' The bar maximum is the row count and each pass reports the row index, so the bar
                ' fills once per pass.
                intMax = davCdx.Count
                Parametros_ProgressBar()
                Me.btnCancelar.Visible = True
                Me.Bw1.WorkerReportsProgress = True
                Me.Bw1.WorkerSupportsCancellation = True
                Me.Bw1.RunWorkerAsync()
        End Select
        modMesOpe = strMesOpeA : modNomMes = strNomMesA : modAno = strAnoA
    End Sub
    ''' <summary>
    ''' Handles both click and double click. Re-selecting the current row highlights it, and an
    ''' empty grid (index -1) is left alone.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If Not grdCdx.CurrentRowIndex = -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
    Private Sub Exhibe_Grid()
        Try
            ' Unbound while refilled: Mono's DataGrid keeps the rows of the old fill otherwise.
            grdCdx.DataSource = Nothing : dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx = _
                        "SELECT * " & _
                        "FROM vwRes " & _
                        "ORDER BY aOrd"
            ' Rows are ordered by aOrd. This order fixes the order in which Bw1 evaluates rows,
            ' and therefore which subtotals already exist when a total row reads them.
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCnt)
            dapCdx.Fill(dasCdx, "tblGrid")
            datCdx = dasCdx.Tables("tblGrid")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx
            If Not grdCdx.CurrentRowIndex = -1 Then
                grdCdx.Select(0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The connection is disposed after each load; its ConnectionString is set again on the
            ' next call before opening.
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub
    ''' <summary>
    ''' Sets decTot to the balance of strCtaX for the current pass. Only codes of length 4, 9, 14 or
    ''' 19 are summed; any other length, or an intPer other than 1 or 2, leaves decTot at 0.
    ''' </summary>
    Private Sub Calcular_SaldosCuenta()
        decTot = 0
        Select Case Len(strCtaX)
            Case 4, 9, 14, 19
                Select Case intPer
                    Case 1
                        Calcular_SaldosMes()
                    Case 2
                        Calcular_SaldosAcum()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Writes decSum into the current row dr1: column aTot1 in the monthly pass, aTot2 in the
    ''' accumulated pass.
    ''' </summary>
    Private Sub Asignar_decSum()
        Select Case intPer
            Case 1
                dr1("aTot1") = decSum
            Case 2
                dr1("aTot2") = decSum
        End Select
    End Sub
    ''' <summary>
    ''' Sums the debits and credits of the selected month for each vwDiaGrl entry whose account
    ''' starts with strCtaX, skipping entries whose aCve begins with 'PA', then signs the difference
    ''' with intM. Example: debits 1,000 and credits 4,000 with intM = -1 give decTot = -1 × (1,000
    ''' − 4,000) = 3,000. Uses cnnBDCntSum2, which Bw1_DoWork opens.
    ''' </summary>
    Private Sub Calcular_SaldosMes()
        'Saldos debe y haber mensual
        strSum2 = _
            "SELECT SUM(aDeb) " & _
            "FROM vwDiaGrl " & _
            "WHERE LEFT(aCta, " & CStr(intLen) & ") = " & PreparaStr(strCtaX) & " AND " & _
                  "aMes = " & PreparaStr(strMesOpe) & " AND " & _
                  "LEFT(aCve,2) <> " & PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        Try
            ' SUM over no rows returns DBNull, and converting that to Decimal throws
            ' InvalidCastException, so that case counts as zero. Other exceptions reach the
            ' handler in Calcular_Saldos.
            decSum2 = cmdSum2.ExecuteScalar
        Catch ex As InvalidCastException
            decSum2 = 0
        End Try
        decDeb = decSum2
        strSum2 = _
            "SELECT SUM(aHab) " & _
            "FROM vwDiaGrl " & _
            "WHERE LEFT(aCta, " & CStr(intLen) & ") = " & PreparaStr(strCtaX) & " AND " & _
                  "aMes = " & PreparaStr(strMesOpe) & " AND " & _
                  "LEFT(aCve,2) <> " & PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch ex As InvalidCastException
            decSum2 = 0
        End Try
        decHab = decSum2
        decTot = intM * (decDeb - decHab)
    End Sub
    ''' <summary>
    ''' Same as Calcular_SaldosMes but filters on aMes &lt;= strMesOpe, covering every month from
    ''' the first up to the selected one; this relies on both sides being two-digit text.
    ''' </summary>
    Private Sub Calcular_SaldosAcum()
        'Saldos debe y haber anual
        strSum2 = _
            "SELECT SUM(aDeb) " & _
            "FROM vwDiaGrl " & _
            "WHERE LEFT(aCta, " & CStr(intLen) & ") = " & PreparaStr(strCtaX) & " AND " & _
                  "aMes <= " & PreparaStr(strMesOpe) & " AND " & _
                  "LEFT(aCve,2) <> " & PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch ex As InvalidCastException
            decSum2 = 0
        End Try
        decDeb = decSum2
        strSum2 = _
            "SELECT SUM(aHab) " & _
            "FROM vwDiaGrl " & _
            "WHERE LEFT(aCta, " & CStr(intLen) & ") = " & PreparaStr(strCtaX) & " AND " & _
                  "aMes <= " & PreparaStr(strMesOpe) & " AND " & _
                  "LEFT(aCve,2) <> " & PreparaStr("PA")
        cmdSum2 = New SqlClient.SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch ex As InvalidCastException
            decSum2 = 0
        End Try
        decHab = decSum2
        decTot = intM * (decDeb - decHab)
    End Sub
    ''' <summary>
    ''' Runs strNatCta as a scalar query on cnnBDCntNatCta and stores the result in strNat. On
    ''' failure a message box is shown and strNat keeps its previous value.
    ''' </summary>
    Private Sub Leer_NatCta()
        Try
            cmdNatCta = New SqlClient.SqlCommand(strNatCta, cnnBDCntNatCta)
            strNat = cmdNatCta.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNatCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads vwGre into tblTotGre, then overwrites aTot in its first four rows, by position, with
    ''' the amounts found in the grid for the four ordinals read from CntPrm.
    ''' </summary>
    Private Sub Crear_Resultados()
        Try
            dasCdxTot.Clear()
            cnnBDCntCdxTot.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxTot.Open()

            strCdxTot = _
                "SELECT * " & _
                "FROM vwGre"

            dapCdxTot.SelectCommand = New SqlClient.SqlCommand(strCdxTot, cnnBDCntCdxTot)
            dapCdxTot.Fill(dasCdxTot, "tblTotGre")
            davCdxTot = New DataView
            davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxTot.Dispose()
            cnnBDCntCdxTot.Close()
            cnnBDCntCdxTot.Dispose()
        End Try
        ' Each ordinal is left-padded to three digits to match aOrd, so '7' becomes '007'. If no
        ' grid row has that ordinal, the amount is 0.
        strOrd = modResIng : strOrd = StrDup(3 - Len(strOrd), "0") & strOrd
        Buscar_StrOrd()
        decIng = decImp
        strOrd = modResCto : strOrd = StrDup(3 - Len(strOrd), "0") & strOrd
        Buscar_StrOrd()
        decCto = decImp
        strOrd = modResGto : strOrd = StrDup(3 - Len(strOrd), "0") & strOrd
        Buscar_StrOrd()
        decGto = decImp
        strOrd = modResRes : strOrd = StrDup(3 - Len(strOrd), "0") & strOrd
        Buscar_StrOrd()
        decRes = decImp

        ' Row position decides the figure: row 0 gets modResIng's amount, 1 modResCto's, 2
        ' modResGto's and 3 modResRes's. Further rows keep their loaded aTot.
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
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
        davCdxTot = New DataView
        davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
    End Sub
    ''' <summary>
    ''' Scans grid rows in table order for the first aOrd equal to strOrd and leaves its aTot1
    ''' (chkMes checked) or aTot2 in decImp; with no match decImp stays 0. It uses the shared intI,
    ''' so Crear_Resultados finishes all four lookups before starting its own loop over intI.
    ''' </summary>
    Private Sub Buscar_StrOrd()
        decImp = 0
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblGrid").Rows(intI)
                If dr1("aOrd") = strOrd Then
                    If chkMes.Checked = True Then
                        decImp = dr1("aTot1")
                    Else
                        decImp = dr1("aTot2")
                    End If
                    Exit For
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Reads the CntPrm row keyed by strClaveParametros and takes the columns at ordinals 38 to 41
    ''' as the aOrd values stored in modResIng, modResCto, modResGto and modResRes. If there is no
    ''' row, those values stay as they were.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveParametros)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then
                If darCnt.Read Then
                    ' Each column is read in its own Try, so a null or non-string value falls back
                    ' to '000' without affecting the other three.
                    Try
                        modResIng = darCnt.GetString(38).Trim()
                    Catch ex As Exception
                        modResIng = "000"
                    End Try
                    Try
                        modResCto = darCnt.GetString(39).Trim()
                    Catch ex As Exception
                        modResCto = "000"
                    End Try
                    Try
                        modResGto = darCnt.GetString(40).Trim()
                    Catch ex As Exception
                        modResGto = "000"
                    End Try
                    Try
                        modResRes = darCnt.GetString(41).Trim()
                    Catch ex As Exception
                        modResRes = "000"
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, _
                            "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SQL literal. Blank or whitespace input becomes the word NULL; otherwise embedded
    ''' single quotes are doubled and the trimmed text is quoted, so a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Prepares the bar for one pass over intMax rows, one step per row.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Runs on the worker thread and opens the connections that the sum and lookup helpers expect
    ''' to find open. The row index and all intermediate values live in form fields shared with
    ''' Calcular_Saldos.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()
        cnnBDCntNatCta.ConnectionString = modstrcnnBDCnt
        cnnBDCntNatCta.Open()
        cnnBDCntCdx5.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx5.Open()
        cnnBDCntSum2.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum2.Open()
        ' Pass 1 fills aTot1 and pass 2 fills aTot2. Both passes share decSubTot, so a total in
        ' pass 2 that refers to a row not yet evaluated in that pass reads the value left by pass
        ' 1.
        intPer = 1
        For intI = 0 To davCdx.Count - 1
            ' Cancellation is checked before each row, so rows already evaluated keep their new
            ' amounts. A cancel during pass 1 also stops pass 2 at its first row, because
            ' CancellationPending stays set.
            If Bw1.CancellationPending Then
                e.Cancel = True
                Exit For
            Else
                Bw1.ReportProgress(intI)
            End If
            Calcular_Saldos()
        Next
        intPer = 2
        For intI = 0 To davCdx.Count - 1
            If Bw1.CancellationPending Then
                e.Cancel = True
                Exit For
            Else
                Bw1.ReportProgress(intI)
            End If
            Calcular_Saldos()
        Next
    End Sub
    ''' <summary>
    ''' Evaluates grid row intI by its aReg1 kind: 0 a single account, 1 an account formula, 2 a sum
    ''' of subtotals, 3 a row whose text fields are blanked, 4 a factor times a subtotal. Kinds 1, 2
    ''' and 4 store their result in decSubTot under the row's aNum1.
    ''' </summary>
    Private Sub Calcular_Saldos()
        Try
            dr1 = dasCdx.Tables("tblGrid").Rows(intI)

            ' Null or missing columns fall back to defaults. With aReg1 '0' and aCta1 '0000', the
            ' row matches no account digit and keeps its amount.
            Try
                strReg1 = dr1("aReg1") 'Registro 1
            Catch ex As Exception
                strReg1 = "0"
            End Try
            Try
                strCta1 = dr1("aCta1") 'Cuenta 1
            Catch ex As Exception
                strCta1 = "0000"
            End Try
            Try
                strNum1 = dr1("aNum1") 'Número 1
            Catch ex As Exception
                strNum1 = "00"
            End Try
            Try
                strFor1 = dr1("aFor1") 'Fórmula 1
            Catch ex As Exception
                strFor1 = "0"
            End Try

            '*                         INICIO  DE  FORMULA
            'Procedimiento para renglón de utilidad del ejercicio
            Select Case Val(strReg1)
                Case 0 'Conceptos
                    'Signo  positivo cuentas de resultados.
                    Select Case Val(Mid(strCta1, 1, 1))
                        ' Leading digit 2, 3 or 4 uses intM = -1, so credit balances come out
                        ' positive; 1 or 5 uses intM = 1. Any other leading digit writes nothing
                        ' to the row.
                        Case 2, 3, 4 'Por ingresos, costos y gastos
                            intM = -1
                            strCtaX = strCta1.Trim
                            intLen = Len(strCtaX)
                            Calcular_SaldosCuenta()
                            decSum = decTot
                            Asignar_decSum() 'Paginación
                        Case 1, 5 'Por activos y usados
                            intM = 1
                            strCtaX = strCta1.Trim
                            intLen = Len(strCtaX)
                            Calcular_SaldosCuenta()
                            decSum = decTot
                            Asignar_decSum() 'Paginación
                    End Select
                ' Splits aFor1 at + and - into account codes and adds or subtracts each code's
                ' balance. Example '4101+4102-4103': the + at position 5 adds 4101; the - at 10
                ' adds 4102 and remembers -; the last character subtracts 4103. The running sum is
                ' written after every term, so the final term leaves the full result.
                Case 1 '             Fórmulas
                    strFor1 = dr1("aFor1") 'Fórmula 1
                    intL = Len(strFor1.Trim)
                    decSum = 0
                    intP = 1
                    strSigS = "+"
                    For intJ = 1 To intL
                        If Mid(strFor1.Trim, intJ, 1) = "+" Or
                           Mid(strFor1.Trim, intJ, 1) = "-" Or
                           intJ = intL Then
                            strSigA = strSigS
                            If intJ = intL Then
                                strCtaX = Mid(strFor1.Trim, intP, (intJ - intP) + 1).Trim
                            Else
                                strCtaX = Mid(strFor1.Trim, intP, intJ - intP).Trim
                                strSigS = Mid(strFor1.Trim, intJ, 1)
                            End If
                            intLen = Len(strCtaX)
                            intP = intJ + 1
                            ' intM follows each term's first digit. For any other first digit it
                            ' keeps the value from the previous term or row.
                            Select Case Mid(strCtaX, 1, 1)
                                Case 2, 3, 4 'Por ingresos, costos y gastos
                                    intM = -1
                                Case 1, 5 'Por activos y usados
                                    intM = 1
                            End Select
                            Calcular_SaldosCuenta()
                            If strSigA = "-" Then
                                decSum = decSum - decTot
                            Else
                                decSum = decSum + decTot
                            End If
                            Asignar_decSum() 'Paginación
                            decSubTot(Val(strNum1)) = decSum
                        End If
                    Next
                ' aFor1 lists two-digit subtotal numbers separated by single sign characters. For
                ' '01+02-05', intL = (8 + 1) / 3 = 3 numbers at positions 1, 4 and 7 with signs at
                ' 3 and 6, giving decSubTot(1) + decSubTot(2) − decSubTot(5).
                Case 2 'Totales
                    strFor1 = dr1("aFor1") 'Fórmula 1
                    intL = (Len(strFor1.Trim) + 1) / 3
                    decSum = 0
                    For intJ = 1 To intL
                        strNumX = Mid(strFor1, 3 * (intJ - 1) + 1, 2)
                        If intJ = 1 Then
                            strSig = "+"
                        Else
                            strSig = Mid(strFor1, (3 * (intJ - 1)), 1)
                        End If
                        If strSig = "-" Then
                            decSum = decSum - decSubTot(Val(strNumX))
                        Else
                            decSum = decSum + decSubTot(Val(strNumX))
                        End If
                    Next
                    Asignar_decSum() 'Paginación
                    decSubTot(Val(strNum1)) = decSum
                ' Only the descriptive fields are blanked; aTot1 and aTot2 are not touched.
                Case 3 'Total de ingresos
                    dr1("aReg1") = "3"
                    dr1("aCta1") = ""
                    dr1("aNom1") = ""
                    dr1("aNum1") = ""
                    dr1("aFor1") = ""
                ' aFor1 has the form factor*number, with the factor scaled by 10000. '1600*05'
                ' gives decFac = 0.16 and decSum = 0.16 × decSubTot(5); without '*' the row gets
                ' 0.
                Case 4
                    'Obtener factor y número de total a multiplicar
                    strFor1 = dr1("aFor1").trim
                    decSum = 0
                    decFac = 0
                    intPos = InStr(strFor1, "*", CompareMethod.Binary)
                    If Not intPos = 0 Then
                        Try
                            decFac = CDec(Mid(strFor1, 1, intPos - 1)) / 10000
                        Catch ex As Exception
                            decFac = 0
                        End Try
                        Try
                            strNumX = Mid(strFor1, intPos + 1)
                        Catch ex As Exception
                            strNumX = "0"
                        End Try
                        'Multiplicar
                        decSum = decFac * decSubTot(Val(strNumX))
                    End If
                    'Guardar resultados
                    Asignar_decSum() 'Paginación
                    decSubTot(Val(strNum1)) = decSum
            End Select
        Catch ex As Exception
            ' Any other failure on a row, such as a subtotal number above 100, is shown in a
            ' message box, and the loop moves on to the next row.
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The reported value is the row index rather than a percentage; it fits the bar because the
    ''' maximum equals the row count.
    ''' </summary>
    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PBar1.Value = e.ProgressPercentage
    End Sub
    ''' <summary>
    ''' Every outcome closes the four worker connections, resets the bar, rebinds the grid and
    ''' unlocks the month combo. Only a clean finish enables print and chart and disables Calculate;
    ''' cancel or error re-enables Calculate.
    ''' </summary>
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        'Se ha generado error al calcular?
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            tbaPrincipal.Buttons(2).Enabled = False
            tbaPrincipal.Buttons(6).Enabled = True
            cnnBDCntTot.Close() : cnnBDCntTot.Dispose()
            cnnBDCntNatCta.Close() : cnnBDCntNatCta.Dispose()
            cnnBDCntCdx5.Close() : cnnBDCntCdx5.Dispose()
            cnnBDCntSum2.Close() : cnnBDCntSum2.Dispose()
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf Not (e.Error Is Nothing) Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            tbaPrincipal.Buttons(6).Enabled = True
            cnnBDCntTot.Close() : cnnBDCntTot.Dispose()
            cnnBDCntNatCta.Close() : cnnBDCntNatCta.Dispose()
            cnnBDCntCdx5.Close() : cnnBDCntCdx5.Dispose()
            cnnBDCntSum2.Close() : cnnBDCntSum2.Dispose()
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else
            cnnBDCntTot.Close() : cnnBDCntTot.Dispose()
            cnnBDCntNatCta.Close() : cnnBDCntNatCta.Dispose()
            cnnBDCntCdx5.Close() : cnnBDCntCdx5.Dispose()
            cnnBDCntSum2.Close() : cnnBDCntSum2.Dispose()
            tbaPrincipal.Buttons(2).Enabled = True
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False

            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
        End If
        Me.PBar1.Value = 0
        grdCdx.DataSource = davCdx
        cmbMes.Enabled = True
    End Sub
    ''' <summary>
    ''' Requests cancellation; Bw1_DoWork sees it before its next row.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Bw1.CancelAsync()
    End Sub
#Region " Grafica "
    ''' <summary>
    ''' Subtotals indexed by the numeric value of aNum, 0 to 100. Formula, total and factor rows
    ''' write them; total and factor rows read them.
    ''' </summary>
    Private decSubTot(100) As Decimal
    Private decRub(3) As Decimal
    Private claRegSeg As New claseRegistraSeguridad
    Private Sub chkMes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMes.CheckedChanged
        Verificar_Mes()
    End Sub
    ''' <summary>
    ''' The chart button tooltip follows chkMes: monthly when checked, annual otherwise, matching
    ''' the aTot1 or aTot2 choice in Buscar_StrOrd.
    ''' </summary>
    Private Sub Verificar_Mes()
        Select Case chkMes.Checked
            Case False
                tbaPrincipal.Buttons(4).ToolTipText = "Gráfica Anual"
            Case True
                tbaPrincipal.Buttons(4).ToolTipText = "Gráfica Mensual"
        End Select
    End Sub
#End Region
    ''' <summary>
    ''' Changing the month reloads the grid and disables print and chart, so amounts have to be
    ''' recalculated for the new month.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        strMesOpe = cmbMes.SelectedIndex + 1.ToString
        lblNomMes.Text = cmbMes.SelectedItem.ToString
        Exhibe_EdoFin()
    End Sub
    Private Sub Exhibe_EdoFin()
        Exhibe_Grid()
        ' Pads the month to two digits before it is used in the sum queries.
        strMesOpe = StrDup(2 - Len(strMesOpe.Trim), "0") & strMesOpe.Trim
        dtpFecImp.Value = Today.Date
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = True
        dtpFecImp.Focus()
    End Sub
End Class
End Namespace
