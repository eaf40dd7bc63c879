' Builds a balance sheet for one month and year from SQL Server data. Three grids are filled with
' asset, liability and capital accounts from sp_BalGrlRub, and each is totalled into decAct,
' decPas and decCap. The period result is assets minus liabilities and capital. On load and on a
' year change, the result account is read from CntPrm and checked with sp_NomSub, and without it
' the form closes. Toolbar button 2 loads the vwEfi layout and fills each row's two columns on a
' background worker before opening the report form; button 4 puts the four totals into the vwGsf
' summary. Nearly every method passes data through shared fields (intI, dr1, decTot, decSum,
' strCtaX, intM), so the order of calls matters.
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_BalGrl

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Supplies the logo image that Load places in PicLogo.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each query group has its own connection. Most are opened, used and disposed inside one
    ''' method, so each method sets ConnectionString again before every Open. cnnBDCntTot and
    ''' cnnBDCntSum are different: they are opened once by Bw1_DoWork and stay open while Busca_Tot
    ''' and Calcular_DecSum run for every row.
    ''' </summary>
    Private cnnBDCnt As New SqlConnection 'Primero: Defino conexión a la Base de Datos
    Private cnnBDCntSum As New SqlConnection
    Private cnnBDCntRub As New SqlConnection
    Private cnnBDCntCdxBG As New SqlConnection
    Private cnnBDCntAct As New SqlConnection
    Private cnnBDCntPas As New SqlConnection
    Private cnnBDCntCap As New SqlConnection
    Private cnnBDCntNomCta As New SqlConnection
    Private cnnBDCntCdx As New SqlConnection
    Private cnnBDCntCdxTot As New SqlConnection
    Private cnnBDCntTot As New SqlConnection

    Private dapCnt As New SqlDataAdapter 'Segundo: Defino un adaptador para la Base de Datos
    Private dasCnt As New DataSet 'Tercero: Defino una tabla residente en memoria
    Private darCnt As SqlDataReader 'Cuarto y Opcional: Defino un datareader 
    Private cmdCnt As New SqlCommand 'Quinto; Defino un Command 
    Private davCnt As New DataView 'Para manipular los datos
    Private strCnt As String

    Private dapPrm As New SqlDataAdapter
    Private dasPrm As New DataSet
    Private darPrm As SqlDataReader
    Private cmdPrm As New SqlCommand
    Private strPrm As String

    ''' <summary>
    ''' strNomCta holds the sp_NomSub call text; Leer_NomCta puts its scalar result into strCtaM123,
    ''' which Load and the year handler test to decide whether the report can be shown.
    ''' </summary>
    Private cmdNomCta As New SqlCommand 'Sexto: Defino un comando.
    Private strNomCta As String
    Private strCtaM123 As String
    Private bolExisteCta As Boolean

    Private cmdRub As New SqlCommand
    Private darRub As SqlDataReader
    Private dasRub As New DataSet
    Private davRub As New DataView
    Private datRub As New DataTable
    Private strRub As String

    ''' <summary>
    ''' dasCdxBG table "tblGrid" holds the report layout sorted by aOrd; Calcular_DecTot writes the
    ''' computed aTot1/aTot2 and aNom1/aNom2 into its rows, and its default view becomes the
    ''' report's data.
    ''' </summary>
    Private dapCdxBG As New SqlDataAdapter
    Private cmdCdxBG As New SqlCommand
    Private darCdxBG As SqlDataReader
    Private dasCdxBG As New DataSet
    Private davCdxBG As New DataView
    Private datCdxBG As New DataTable
    Private strCdxBG As String

    Private dapAct As New SqlDataAdapter
    Private dasAct As New DataSet
    Private cmdAct As New SqlCommand
    Private strAct As String
    Private davAct As New DataView
    Private datAct As New DataTable

    Private dapPas As New SqlDataAdapter
    Private dasPas As New DataSet
    Private cmdPas As New SqlCommand
    Private strPas As String
    Private davPas As New DataView
    Private datPas As New DataTable

    Private dapCap As New SqlDataAdapter
    Private dasCap As New DataSet
    Private cmdCap As New SqlCommand
    Private strCap As String
    Private davCap As New DataView
    Private datCap As New DataTable

    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlCommand
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable

    ''' <summary>
    ''' dasCdxTot holds the vwGsf summary rows, whose first four aTot values Crear_Balance
    ''' overwrites for the toolbar button 4 report.
    ''' </summary>
    Private dapCdxTot As New SqlDataAdapter
    Private dasCdxTot As New DataSet
    Private davCdxTot As New DataView
    Private strCdxTot As String

    Private dapTot As New SqlDataAdapter
    Private dasTot As New DataSet
    Private cmdTot As New SqlCommand
    Private strTot As String
    Private davTot As New DataView
    Private datTot As New DataTable
    Private strSum As String
    Private cmdSum As New SqlCommand

    Private claRegSeg As New claseRegistraSeguridad

    Private strFiltro As String
    Private strFilNombre As String
    Private strFilMes As String
    Private strFilOrd As String

    ''' <summary>
    ''' decTot is scratch shared by Calcula_total* and Busca_Tot; decAct, decPas and decCap keep the
    ''' three group totals, and decRes is decAct - (decPas + decCap).
    ''' </summary>
    Private decTot As Decimal
    Private decAct As Decimal
    Private decPas As Decimal
    Private decCap As Decimal
    Private decRes As Decimal

    Private intReg As Integer
    Private intI As Integer
    Private intJ As Integer
    Private intM As Integer
    Private intL As Integer
    Private intMaxL As Integer
    Private intMax As Integer

    ''' <summary>
    ''' dr1 is the layout row being filled and dr2 the single row returned by Busca_Tot; the str*1
    ''' and str*2 fields mirror the left and right columns of that layout row.
    ''' </summary>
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
    Private strSig As String
    Private decTot1 As Decimal
    Private decTot2 As Decimal
    Private decSum As Decimal
    ''' <summary>
    ''' decSubTot is a table of subtotals indexed by the two-digit aNum of a layout row: a type 1
    ''' row stores its sum at decSubTot(Val(aNum)), and a later type 2 row adds or subtracts those
    ''' slots. For example, aNum1 "05" writes slot 5.
    ''' </summary>
    Private intSubTot As Integer = 0
    Private decSubTot(100) As Decimal
    Private decRub(3) As Decimal
    Private decRubro As Decimal

    Private decDebe As Decimal
    Private decHaber As Decimal
    Private decResAct As Decimal 'Utilidad del ejercicio menos los resultados de ajustes
    Private decDeb As Decimal
    Private decHab As Decimal

    ''' <summary>
    ''' Year, database name and connection string in effect when the form opened; the year combo
    ''' replaces the shared ones, and Closed puts these back.
    ''' </summary>
    Private strAnoAnt As String
    Private strCnnBDCntAnt As String
    Private strBDCntAnt As String
    Private strMesOpe As String
    Private intAno As Integer
    ''' <summary>
    ''' While True, cmbAno_SelectedIndexChanged returns at once, so filling and selecting the year
    ''' combo during Load does not switch databases.
    ''' </summary>
    Private bLoad As Boolean = True
    ''' <summary>
    ''' Key of the parameter row that Leer_Parametros reads from CntPrm.
    ''' </summary>
    Private strClave As String = "0001"

    Private Respuesta

    ''' <summary>
    ''' Save slots for the shared month number, month name and year, so the report can run with the
    ''' combo's month and the shared values are then restored.
    ''' </summary>
    Private strMesOpeA As String
    Private strNomMesA As String
    Private strAnoA As String 'Año de operación.


    Private Sub frmCnt_BalGrl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        bLoad = True
        Carga_anos()
        ' Carga_anos adds 2000 through 2099 in order, so the index is the year minus 2000; a year
        ' of "2015" selects index 15. bLoad is still True, so no database switch happens here.
        cmbAno.SelectedIndex = Val(CDbl(modAno) - 2000)
     
        ' Clears subtotal slots 1 through 100 so no value from a previous run reaches a type 2
        ' formula.
        For intI = 1 To 100
            decSubTot(intI) = 0
        Next

        bLoad = False

        ' Leer_Parametros sets modCtaRes, which the sp_NomSub lookup below and every
        ' result-account comparison depend on.
        Leer_Parametros()

        strNomCta = "EXEC sp_NomSub " & PreparaStr(modCtaRes.Trim)
        Leer_NomCta()

        strMesOpe = modMesOpe

        ' VB compares a String with Nothing as with an empty string, so both a missing row and an
        ' empty name count as no result account.
        If strCtaM123 <> Nothing Then
            Exhibe_EdoFin()
        Else
            MessageBox.Show("No existe la cuenta de resultados. ", "Consulta no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Dim frmVar1 As New frmCnt_ManCtaRes2
            frmVar1.ShowDialog()
            Me.Close()
        End If

        Cursor.Current = Cursors.Default

        ' These saved values are what Closed restores. Other forms then keep using the original
        ' database.
        strAnoAnt = modAno
        strBDCntAnt = modstrBDCnt
        strCnnBDCntAnt = modstrcnnBDCnt
        ErrorProv.SetError(cmbAno, "")
        ' Month "3" gives index 2. If this changes the selection, cmbMes_SelectedIndexChanged runs
        ' and reloads the three grids for that month.
        cmbMes.SelectedIndex = CInt(modMesOpe) - 1
        lblNomMes.Text = modNomMes
        lblAno.Text = modAno

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Cursor.Current = Cursors.WaitCursor

        ' The report code reads the shared month, so the shared month is set from the combo here
        ' and the values saved here are put back at the end of the handler.
        strMesOpeA = modMesOpe 'Salva mes de operación
        strNomMesA = modNomMes
        strAnoA = modAno

        ' For example, combo index 4 becomes month "5". The combo's month replaces the shared
        ' operating month for this report only.
        modMesOpe = (cmbMes.SelectedIndex + 1).ToString
        strMesOpe = modMesOpe
        modNomMes = cmbMes.SelectedItem
        strAnoA = modAno

        ' The case numbers are positions in the toolbar's Buttons collection, not button tags, so
        ' adding or moving a button changes which case runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button) 'DEBE SER COMO APARECEN EN LAS PROPIEDADES DEL TOOLBAR
            Case 2
                ' Keeps a second click from starting the worker while it is still running, which
                ' would raise an exception.
                If Bw1.IsBusy Then Exit Select
                modRep = 14
                modFecImp = dtpFecImp.Value.ToShortDateString
                ' modFecSta is a blank when the print date is today and "f" when another date was
                ' chosen.
                If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                    modFecSta = " "
                Else
                    modFecSta = "f"
                End If

                Exhibe_Grid()

                ' Leer_FormatoBalGrl and Cargar_Efi run the same sorted vwEfi query into dasCdxBG;
                ' each clears the dataset first, so the rows from the second fill are the ones the
                ' worker edits.
                Leer_FormatoBalGrl()
                Cargar_Efi()
                ' Refreshes decAct, decPas, decCap and decRes on the UI thread before the worker
                ' starts, because Calcular_DecTot reads decRes for the result account and capital
                ' rows.
                Calcular_decRes()

                davCdxBG = New DataView
                davCdxBG = dasCdxBG.Tables("tblGrid").DefaultView 'MUY IMPORTANTE
                ' The progress bar maximum becomes the layout row count, matching the row indexes
                ' 0 to Count-1 that Bw1_DoWork reports.
                intMax = davCdxBG.Count

                Parametros_ProgressBar()
                btnCancelar.Visible = True
                Bw1.WorkerReportsProgress = True
                Bw1.WorkerSupportsCancellation = True

                ' The month and year combos stay disabled until RunWorkerCompleted. A month change
                ' would run Exhibe_EdoFin, which reuses intI, decTot and strMesOpe while the
                ' worker depends on them.
                cmbMes.Enabled = False
                cmbAno.Enabled = False
                ' RunWorkerAsync returns at once, so the restore below runs before the worker
                ' finishes; RunWorkerCompleted sets the combo's month again for the report it
                ' opens.
                Bw1.RunWorkerAsync()

            Case 4
                modRep = 23
                ' Crear_Balance reloads the three grids and writes their totals into the vwGsf
                ' summary, which is then passed to the report form through modDataView.
                Crear_Balance()

                Try
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If

                    modDataView = davCdxTot

                    Dim frmVar1 As New frmCnt_ImpReportes()
                    frmVar1.ShowDialog()


                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de Pastel. Balance General. "
                    Registra_seguridad()

                Catch excN As Exception
                    MessageBox.Show(excN.Message.ToString)
                End Try
        End Select

        ' Runs for every button, so the shared month, month name and year are back to what they
        ' were before the click.
        modMesOpe = strMesOpeA
        modNomMes = strNomMesA
        modAno = strAnoA

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub frmCnt_BalGrl_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Puts back the values saved at the end of Load, whatever year the combo was switched to.
        modAno = strAnoAnt
        modstrBDCnt = strBDCntAnt
        modstrcnnBDCnt = strCnnBDCntAnt
        Me.Close()
    End Sub

    ''' <summary>
    ''' Click and double-click both highlight the whole current row; CurrentRowIndex is -1 when the
    ''' grid has no rows.
    ''' </summary>
    Private Sub grdAct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAct.Click, grdAct.DoubleClick
        If grdAct.CurrentRowIndex <> -1 Then
            grdAct.Select((grdAct.CurrentRowIndex))
        End If
    End Sub

    Private Sub grdPas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPas.Click, grdPas.DoubleClick
        If grdPas.CurrentRowIndex <> -1 Then
            grdPas.Select((grdPas.CurrentRowIndex))
        End If
    End Sub

    Private Sub grdCap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCap.Click, grdCap.DoubleClick
        If grdCap.CurrentRowIndex <> -1 Then
            grdCap.Select((grdCap.CurrentRowIndex))
        End If
    End Sub

    Private Sub Exhibe_Activo()

        Try
            ' Unbound while refilled: Mono's DataGrid keeps the rows of the old fill otherwise.
            grdAct.DataSource = Nothing : dasAct.Clear()
            cnnBDCntAct.ConnectionString = modstrcnnBDCnt
            cnnBDCntAct.Open()
            ' Argument 1 selects the asset group, then the month and a sign of "1". For month "5"
            ' the command is EXEC sp_BalGrlRub '1','5','1'. Liabilities and capital pass "-1", the
            ' same sign Busca_Tot receives for accounts starting with 2 or 3.
            strAct = "EXEC sp_BalGrlRub " & PreparaStr("1") & "," & PreparaStr(strMesOpe) & "," & PreparaStr("1")
            dapAct.SelectCommand = New SqlCommand(strAct, cnnBDCntAct)
            dapAct.Fill(dasAct, "tblAct")
            davAct = New DataView
            davAct = dasAct.Tables("tblAct").DefaultView
            grdAct.DataSource = davAct
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString)
        Finally
            ' Finally disposes the adapter and connection even when the fill fails; the total
            ' below still runs either way.
            dapAct.Dispose()
            cnnBDCntAct.Close()
            cnnBDCntAct.Dispose()
        End Try

        Calcula_totalAct()
        lblReg.Text = davAct.Count.ToString
    End Sub

    ''' <summary>
    ''' Moves the grid's current row through every index and adds that view row's aTot, so the sum
    ''' follows the view's order and filter. With no rows the loop is skipped and the total is 0.
    ''' For example, aTot values 100 and 250.5 give "350.50", and 1234567.5 would show as
    ''' "1,234,567.50".
    ''' </summary>
    Private Sub Calcula_totalAct()

        decTot = 0
        ' Count goes through a string and back to Integer by implicit conversion; the value is
        ' unchanged.
        intReg = davAct.Count.ToString
        For intI = 1 To intReg
            grdAct.CurrentRowIndex = intI - 1
            grdAct.UnSelect((grdAct.CurrentRowIndex))
            decTot = decTot + CDec(davAct.Item((grdAct.CurrentRowIndex))("aTot")) 'Muestra total por parámetro.
        Next

        decAct = decTot
        lblAct.Text = Format(decTot, "#,##0.00")

        ' After the loop the current row is the last one; this moves the cursor back to the first
        ' row and highlights it.
        If grdAct.CurrentRowIndex <> -1 Then
            grdAct.CurrentRowIndex = 0
            grdAct.Select((grdAct.CurrentRowIndex))
        End If

    End Sub

    Private Sub Exhibe_Pasivo()

        Try
            grdPas.DataSource = Nothing : dasPas.Clear()
            cnnBDCntPas.ConnectionString = modstrcnnBDCnt
            cnnBDCntPas.Open()
            ' Group 2 (liabilities) with sign "-1", so their balances come back with the sign used
            ' for the other side of the balance.
            strPas = "EXEC sp_BalGrlRub " & PreparaStr("2") & "," & PreparaStr(strMesOpe) & "," & PreparaStr("-1")
            dapPas.SelectCommand = New SqlCommand(strPas, cnnBDCntPas)
            dapPas.Fill(dasPas, "tblPas")
            davPas = New DataView
            davPas = dasPas.Tables("tblPas").DefaultView
            grdPas.DataSource = davPas
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString)
        Finally
            dapPas.Dispose()
            cnnBDCntPas.Close()
            cnnBDCntPas.Dispose()
        End Try

        Calcula_totalPas()
        lblReg1.Text = davPas.Count.ToString
    End Sub

    ''' <summary>
    ''' Same row-by-row total as Calcula_totalAct, over the liabilities view, stored in decPas.
    ''' </summary>
    Private Sub Calcula_totalPas()

        decTot = 0
        intReg = davPas.Count.ToString
        For intI = 1 To intReg
            grdPas.CurrentRowIndex = intI - 1
            grdPas.UnSelect((grdPas.CurrentRowIndex))
            decTot = decTot + CDec(davPas.Item((grdPas.CurrentRowIndex))("aTot")) 'Muestra total por parámetro.
        Next

        decPas = decTot
        lblPas.Text = Format(decPas, "#,##0.00")

        If grdPas.CurrentRowIndex <> -1 Then
            grdPas.CurrentRowIndex = 0
            grdPas.Select((grdPas.CurrentRowIndex))
        End If
    End Sub

    Private Sub Exhibe_Capital()

        Try
            grdCap.DataSource = Nothing : dasCap.Clear()
            cnnBDCntCap.ConnectionString = modstrcnnBDCnt
            cnnBDCntCap.Open()
            ' Group 3 (capital) with sign "-1"; this total does not include the period result,
            ' which Exhibe_EdoFin adds afterward.
            strCap = "EXEC sp_BalGrlRub " & PreparaStr("3") & "," & PreparaStr(strMesOpe) & "," & PreparaStr("-1")
            dapCap.SelectCommand = New SqlCommand(strCap, cnnBDCntCap)
            dapCap.Fill(dasCap, "tblCap")
            davCap = New DataView
            davCap = dasCap.Tables("tblCap").DefaultView
            grdCap.DataSource = davCap
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString)
        Finally
            dapCap.Dispose()
            cnnBDCntCap.Close()
            cnnBDCntCap.Dispose()
        End Try

        Calcula_totalCap()
        lblReg2.Text = davCap.Count.ToString
    End Sub

    ''' <summary>
    ''' Same row-by-row total over the capital view, stored in decCap; any result added earlier by
    ''' Exhibe_EdoFin is replaced here.
    ''' </summary>
    Private Sub Calcula_totalCap()

        decTot = 0
        intReg = davCap.Count.ToString
        For intI = 1 To intReg
            grdCap.CurrentRowIndex = intI - 1
            grdCap.UnSelect((grdCap.CurrentRowIndex))
            decTot = decTot + CDec(davCap.Item((grdCap.CurrentRowIndex))("aTot")) 'Muestra total por parámetro.
        Next

        decCap = decTot
        lblCap.Text = Format(decCap, "#,##0.00")

        If grdCap.CurrentRowIndex <> -1 Then
            grdCap.CurrentRowIndex = 0
            grdCap.Select((grdCap.CurrentRowIndex))
        End If
    End Sub

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first row, or Nothing when sp_NomSub returns
    ''' no row; any error is shown and strCtaM123 keeps its previous value.
    ''' </summary>
    Private Sub Leer_NomCta()
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = cmdNomCta.ExecuteScalar
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Walks every layout row in aOrd order on the UI thread and fills the same columns as
    ''' Calcular_DecTot does for one row. Order matters: a type 2 row only sees subtotals that
    ''' earlier type 1 rows have already stored. Busca_Tot needs cnnBDCntTot open, which
    ''' Crear_BalGrl does before calling here.
    ''' </summary>
    Private Sub Leer_Efi()

        intMax = davCdxBG.Count
        Parametros_ProgressBar()

        For intI = 0 To davCdxBG.Count - 1
            PBar1.PerformStep()
            Try
                dr1 = dasCdxBG.Tables("tblGrid").Rows(intI)

                ' Assigning DBNull to a String throws, so each Try falls back to a default for an
                ' empty or missing column: type "0", account "0000", slot "00", formula "0".
                ' Account "0000" matches no case below, so that side is left unchanged.
                Try
                    strReg1 = dr1("aReg1")
                Catch excn1 As Exception
                    strReg1 = "0"
                End Try

                Try
                    strCta1 = dr1("aCta1")
                Catch excn1 As Exception
                    strCta1 = "0000"
                End Try

                Try
                    strNum1 = dr1("aNum1")
                Catch excn1 As Exception
                    strNum1 = "00"
                End Try

                Try
                    strFor1 = dr1("aFor1")
                Catch excS1 As Exception
                    strFor1 = "0"
                End Try


                Try
                    strReg2 = dr1("aReg2")
                Catch excn1 As Exception
                    strReg2 = "0"
                End Try

                Try
                    strCta2 = dr1("aCta2")
                Catch excn1 As Exception
                    strCta2 = "0000"
                End Try

                Try
                    strNum2 = dr1("aNum2")
                Catch excn1 As Exception
                    strNum2 = "00"
                End Try

                Try
                    strFor2 = dr1("aFor2")
                Catch excS2 As Exception
                    strFor2 = "0"
                End Try

                ' aReg1 chooses how the left column is filled: 0 reads one account's total, 1 adds
                ' or subtracts account totals, 2 adds or subtracts stored subtotals, and 3 blanks
                ' the side.
                Select Case Val(strReg1)
                    Case 0 'Obtiene el total de una Cuenta. Sumas vertical.
                        ' The account's first digit sets the sign passed to sp_BalGrlRubCta: 1
                        ' (assets) passes 1, 2 and 3 pass -1.
                        Select Case Val(Mid(strCta1, 1, 1))
                            Case 1
                                intM = 1
                                strCtaX = strCta1
                                Busca_Tot()
                                dr1("aTot1") = decTot
                                dr1("aNom1") = strNom
                            Case 2, 3
                                intM = -1
                                strCtaX = strCta1
                                Busca_Tot()
                                ' The result account is matched on the first four characters of
                                ' modCtaRes; on the left side its row shows decRes instead of the
                                ' balance read from the database.
                                If strCtaX = Mid(modCtaRes, 1, 4) Then
                                    dr1("aTot1") = decRes
                                Else
                                    dr1("aTot1") = decTot
                                End If
                                dr1("aNom1") = strNom
                        End Select
                    Case 1 'Suma horizontal.
                        strFor1 = Replace(dr1("aFor1"), " ", "")
                        ' Spaces are removed, then each account is four characters with a
                        ' one-character sign before every account after the first, so the length
                        ' is 4 + 5(n-1). For example, "1101+1102-1103" has length 14, so intL =
                        ' Fix(10/5 + 1) = 3.
                        intL = Fix((Len(strFor1.Trim) - 4) / 5 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            ' Account j starts at 5(j-1)+1, and its sign sits just before it at
                            ' 5(j-1): position 5 holds '+' for j = 2 and position 10 holds '-' for
                            ' j = 3. The sum is t1101 + t1102 - t1103.
                            strCtaX = Mid(strFor1, 5 * (intJ - 1) + 1, 4)
                            If intJ = 1 Then
                                strSig = "+"
                            Else
                                strSig = Mid(strFor1, 5 * (intJ - 1), 1)
                            End If

                            Select Case Mid(strCtaX, 1, 1)
                                Case 1
                                    intM = 1
                                Case 2, 3
                                    intM = -1
                            End Select

                            Busca_Tot() 'Obtiene el total de una Cuenta. Sumas vertical.

                            If strSig = "-" Then
                                decSum = decSum - decTot
                            Else
                                decSum = decSum + decTot
                            End If
                        Next

                        ' Only the last account in the formula is checked. If it starts with 3,
                        ' the period result is added, both to the column and to the subtotal slot.
                        If Mid(strCtaX, 1, 1) = "3" Then
                            dr1("aTot1") = decSum + decRes
                            decSubTot(Val(strNum1)) = decSum + decRes
                        Else
                            dr1("aTot1") = decSum
                            decSubTot(Val(strNum1)) = decSum
                        End If

                    Case 2
                        strFor1 = dr1("aFor1")
                        ' Slot numbers are two digits with a one-character sign before every slot
                        ' after the first, so the length is 2 + 3(n-1). "01+02-05" has length 8,
                        ' and Fix(7/3 + 1) = 3. Spaces are not removed here, so the formula must
                        ' contain none.
                        intL = Fix((Len(strFor1.Trim) - 1) / 3 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            ' Slot j starts at 3(j-1)+1 and its sign is at 3(j-1); "01+02-05"
                            ' gives decSubTot(1) + decSubTot(2) - decSubTot(5).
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

                        dr1("aTot1") = decSum

                    ' Type 3 keeps type "3" and blanks the account, name, slot and formula, so the
                    ' report shows an empty left side on that line.
                    Case 3
                        dr1("aReg1") = "3"
                        dr1("aCta1") = ""
                        dr1("aNom1") = ""
                        dr1("aNum1") = ""
                        dr1("aFor1") = ""

                End Select

                ' The right column follows the same rules, except that the result-account row also
                ' adds decResAct.
                Select Case Val(strReg2)
                    Case 0 'Obtiene el total de una Cuenta. Sumas vertical.
                        Select Case Val(Mid(strCta2, 1, 1))
                            Case 1
                                intM = 1
                                strCtaX = strCta2
                                Busca_Tot()
                                dr1("aTot2") = decTot
                                dr1("aNom2") = strNom

                            Case 2, 3
                                intM = -1
                                strCtaX = strCta2

                                Busca_Tot()

                                If strCtaX = Mid(modCtaRes, 1, 4) Then
                                    ' Here the row shows decRes plus the net of all postings on
                                    ' the result account. For example, decRes 100 plus decResAct
                                    ' 500 shows 600.
                                    Calcular_DecResAct()
                                    dr1("aTot2") = decRes + decResAct
                                Else
                                    dr1("aTot2") = decTot
                                End If
                                dr1("aNom2") = strNom

                        End Select

                    Case 1 'Suma horizontal.
                        strFor2 = Replace(dr1("aFor2"), " ", "")
                        intL = Fix((Len(strFor2.Trim) - 4) / 5 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            strCtaX = Mid(strFor2, 5 * (intJ - 1) + 1, 4)
                            If intJ = 1 Then
                                strSig = "+"
                            Else
                                strSig = Mid(strFor2, 5 * (intJ - 1), 1)
                            End If

                            Select Case Mid(strCtaX, 1, 1)
                                Case 1
                                    intM = 1
                                Case 2, 3
                                    intM = -1
                            End Select

                            Busca_Tot()

                            If strSig = "-" Then
                                decSum = decSum - decTot
                            Else
                                decSum = decSum + decTot
                            End If
                        Next

                        If Mid(strCtaX, 1, 1) = "3" Then
                            dr1("aTot2") = decSum + decRes
                            decSubTot(Val(strNum2)) = decSum + decRes
                        Else
                            dr1("aTot2") = decSum
                            decSubTot(Val(strNum2)) = decSum
                        End If

                    Case 2
                        strFor2 = dr1("aFor2")
                        intL = Fix((Len(strFor2.Trim) - 1) / 3 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            strNumX = Mid(strFor2, 3 * (intJ - 1) + 1, 2)
                            If intJ = 1 Then
                                strSig = "+"
                            Else
                                strSig = Mid(strFor2, 3 * (intJ - 1), 1)
                            End If

                            If strSig = "-" Then
                                decSum = decSum - decSubTot(Val(strNumX))
                            Else
                                decSum = decSum + decSubTot(Val(strNumX))
                            End If
                        Next

                        dr1("aTot2") = decSum

                    Case 3
                        dr1("aReg2") = "3"
                        dr1("aCta2") = ""
                        dr1("aNom2") = ""
                        dr1("aNum2") = ""
                        dr1("aFor2") = ""

                End Select
            Catch excS As Exception
                MessageBox.Show(excS.Message.ToString)
            End Try
        Next

        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' The result is credits minus debits on the result account, summed over all its posting rows.
    ''' </summary>
    Private Sub Calcular_DecResAct()

        strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE  CntCdx_Cta = " & PreparaStr(modCtaRes)
        Calcular_DecSum()
        decDeb = decSum
        strSum = "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE  CntCdx_Cta = " & PreparaStr(modCtaRes)
        Calcular_DecSum()
        decHab = decSum
        decResAct = decHab - decDeb
        
    End Sub

    ''' <summary>
    ''' Runs strSum on cnnBDCntSum and stores the scalar in decSum. If the command fails, for
    ''' instance because the connection is not open, decSum is 0. SUM over no rows returns DBNull,
    ''' and converting DBNull to Decimal throws, so that case also ends at 0.
    ''' </summary>
    Private Sub Calcular_DecSum()
        cmdSum = New SqlCommand(strSum, cnnBDCntSum)
        Try
            decSum = cmdSum.ExecuteScalar
        Catch excS As Exception
            decSum = 0
        End Try
    End Sub

    ''' <summary>
    ''' Busca_Tot takes its inputs from strCtaX, intM and strMesOpe, and returns strCta, strNom and
    ''' decTot. cnnBDCntTot must be open. If no row comes back, the error is shown and decTot is 0
    ''' and strNom is empty.
    ''' </summary>
    Private Sub Busca_Tot()

        Try
            decTot = 0
            strNom = ""
            dasTot.Clear()
            ' intM goes through PreparaStr as "1" or "-1", so callers must set intM, strCtaX and
            ' strMesOpe before each call.
            strTot = "EXEC sp_BalGrlRubCta " & PreparaStr(strCtaX) & "," & PreparaStr(strMesOpe) & "," & PreparaStr(intM)
            dapTot.SelectCommand = New SqlCommand(strTot, cnnBDCntTot)
            dapTot.Fill(dasTot, "tblTot")
            dr2 = dasTot.Tables("tblTot").Rows(0)
            strCta = dr2("aCta")
            strNom = dr2("aNom")
            decTot = dr2("aTot")
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString)
        Finally
            ' Only the adapter is disposed here; the connection belongs to the caller, which keeps
            ' it open for the whole loop.
            dapTot.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the vwGsf summary, refreshes the group totals, then writes assets, liabilities,
    ''' capital and result into the first four rows by position. Any further rows keep their view
    ''' values. For example, 1000, 600 and 300 put 1000, 600, 300 and 100 into rows 0 to 3.
    ''' </summary>
    Private Sub Crear_Balance()

        Try
            dasCdxTot.Clear()
            cnnBDCntCdxTot.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxTot.Open()
            strCdxTot = "SELECT * FROM vwGsf"
            dapCdxTot.SelectCommand = New SqlCommand(strCdxTot, cnnBDCntCdxTot)
            dapCdxTot.Fill(dasCdxTot, "tblTotGre")
            davCdxTot = New DataView
            davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString)
        Finally
            dapCdxTot.Dispose()
            cnnBDCntCdxTot.Close()
            cnnBDCntCdxTot.Dispose()
        End Try


        ' Called after the fill so decAct, decPas, decCap and decRes match the current month.
        ' decCap here is the plain capital total, without the result.
        Calcular_decRes()
        For intI = 0 To davCdxTot.Count - 1
            Try
                dr1 = dasCdxTot.Tables("tblTotGre").Rows(intI)

                Select Case intI
                    Case 0
                        dr1("aTot") = decAct
                        Continue For
                    Case 1
                        dr1("aTot") = decPas
                        Continue For
                    Case 2
                        dr1("aTot") = decCap
                        Continue For
                    Case 3
                        dr1("aTot") = decRes
                        Continue For
                End Select
            Catch excS As Exception
                MessageBox.Show(excS.Message.ToString)
            End Try
        Next

        ' A fresh default view over the edited table is the one toolbar button 4 passes to the
        ' report.
        davCdxTot = New DataView
        davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView

    End Sub

    ''' <summary>
    ''' Reloads the three grids with the progress bar set to three steps, then decRes = decAct -
    ''' (decPas + decCap). For example, 1000 - (600 + 300) = 100. Unlike Exhibe_EdoFin, it does not
    ''' add the result to decCap or update the labels.
    ''' </summary>
    Private Sub Calcular_decRes()
        intMax = 3
        Parametros_ProgressBar()
        PBar1.PerformStep()
        Exhibe_Activo()
        PBar1.PerformStep()
        Exhibe_Pasivo()
        PBar1.PerformStep()
        Exhibe_Capital()
        PBar1.Visible = False
        decRes = decAct - (decPas + decCap)
    End Sub

    ''' <summary>
    ''' Runs the statement in strRub as a scalar into decRubro on its own connection, which is
    ''' disposed afterward.
    ''' </summary>
    Private Sub Calcular_Rubro() 'Calcula total del Rubro.
        Try
            cnnBDCntRub.ConnectionString = modstrcnnBDCnt
            cnnBDCntRub.Open()
            cmdRub = New SqlCommand(strRub, cnnBDCntRub)
            decRubro = cmdRub.ExecuteScalar
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString)
        Finally
            cmdRub.Dispose()
            cnnBDCntRub.Close()
            cnnBDCntRub.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Whitespace-only input becomes the bare word NULL. Any other input has single quotes doubled
    ''' and is trimmed and wrapped in quotes, so "a'b " becomes 'a''b'. A Nothing argument throws
    ''' when Trim is called.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If

        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Loads vwEfi unsorted into dasCdx; the worker and report use dasCdxBG, not this dataset.
    ''' </summary>
    Private Sub Exhibe_Grid()

        Try
            dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx = "SELECT * FROM vwEfi"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            dapCdx.Fill(dasCdx, "tblGrid")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblGrid").DefaultView
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same sorted query as Cargar_Efi. The aOrd order is what lets type 2 rows find subtotals that
    ''' earlier rows have stored.
    ''' </summary>
    Private Sub Leer_FormatoBalGrl()
        Try
            dasCdxBG.Clear()
            cnnBDCntCdxBG.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxBG.Open()
            strCdxBG = "SELECT * FROM vwEfi ORDER BY aOrd"
            dapCdxBG.SelectCommand = New SqlCommand(strCdxBG, cnnBDCntCdxBG)
            dapCdxBG.Fill(dasCdxBG, "tblGrid")
            davCdxBG = New DataView
            davCdxBG = dasCdxBG.Tables("tblGrid").DefaultView
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString)
        Finally
            dapCdxBG.Dispose()
            cnnBDCntCdxBG.Close()
            cnnBDCntCdxBG.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the whole layout on the UI thread. cnnBDCntTot is open for Busca_Tot only while
    ''' Calcular_decRes and Leer_Efi run.
    ''' </summary>
    Private Sub Crear_BalGrl()

        Cargar_Efi()

        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()

        Calcular_decRes()
        Leer_Efi()
        
        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()

        davCdxBG = New DataView
        ' Resets davCdxBG to a new default view over the filled table once the rows have been
        ' edited.
        davCdxBG = dasCdxBG.Tables("tblGrid").DefaultView 'MUY IMPORTANTE

    End Sub

    Private Sub Cargar_Efi()

        Try
            dasCdxBG.Clear()
            cnnBDCntCdxBG.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxBG.Open()
            strCdxBG = "SELECT * FROM vwEfi ORDER BY aOrd"
            dapCdxBG.SelectCommand = New SqlCommand(strCdxBG, cnnBDCntCdxBG)
            dapCdxBG.Fill(dasCdxBG, "tblGrid")
            davCdxBG = New DataView
            davCdxBG = dasCdxBG.Tables("tblGrid").DefaultView
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString)
        Finally
            dapCdxBG.Dispose()
            cnnBDCntCdxBG.Close()
            cnnBDCntCdxBG.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Callers set intMax first; each PerformStep then moves the bar by one, from 0 up to intMax.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax

        PBar1.Value = 0 'Banner empieza en cero
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Adds 100 years, 2000 through 2099, in ascending order, so a year's index is always year -
    ''' 2000.
    ''' </summary>
    Private Sub Carga_anos()

        intI = 0
        For intAno = 2000 To 2099
            cmbAno.Items.Add(intAno.ToString)
            intI += 1
        Next

    End Sub

    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        If bLoad = True Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        ' Saved so a failed connection test can put the shared values back.
        Dim strAnoAct As String = modAno
        Dim strBDCntAct As String = modstrBDCnt
        Dim strCnnBDCntAct As String = modstrcnnBDCnt

        modAno = cmbAno.SelectedItem
        ' The database name is built from the licence key and the year, so each year has its own
        ' database; year 2015 gives "BDCnt_" followed by the key and "_2015".
        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"

        ' On failure the module globals go back to the year shown before the change, but the combo
        ' keeps showing the year that failed.
        If PruebaConexion_BDCnt() <> "" Then
            Beep()
            ErrorProv.SetError(cmbAno, "No existe la Base de Datos")
            modAno = strAnoAct
            modstrBDCnt = strBDCntAct
            modstrcnnBDCnt = strCnnBDCntAct
            cmbAno.Focus()
        Else
            ErrorProv.SetError(cmbAno, "")

            ' Subtotals from the previous year's database are cleared before the new one is read.
            For intI = 1 To 100
                decSubTot(intI) = 0
            Next

            ' Same steps as Load, run against the newly selected database.
            Leer_Parametros()
            strNomCta = "EXEC sp_NomSub " & PreparaStr(modCtaRes.Trim)
            Leer_NomCta()

            If strCtaM123 <> Nothing Then
                Exhibe_EdoFin()
            Else
                MessageBox.Show("No existe la cuenta de resultados. ", "Consulta no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Dim frmVar1 As New frmCnt_ManCtaRes2
                frmVar1.ShowDialog()
                Me.Close()
            End If

            lblAno.Text = modAno
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns "" when cnnBDCnt opens with the current shared connection string, or the exception
    ''' message when it does not. An already open connection also counts as success without a new
    ''' test. The test connection is closed and disposed before returning.
    ''' </summary>
    Function PruebaConexion_BDCnt( _
        Optional ByVal UserName As String = "", _
        Optional ByVal Password As String = "", _
        Optional ByVal DataSource As String = "") _
        As String
        ' Comprueba si el usuario se conecta a la base de datos.

        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch excS As Exception
                Return excS.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Sets modCtaRes from the CntPrm row whose key is strClave.
    ''' </summary>
    Private Sub Leer_Parametros() 'Lee variables de clase de la tabla de parámetros

        ' Cleared first, so a missing row, a failed query or a null column leaves the result
        ' account empty, and Load then reports no result account.
        modCtaRes = ""

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open() 'Abre la conexión
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave) 'Lee registros de la tabla de parámetros

            cmdCnt = New SqlCommand(strPrm, cnnBDCnt) 'Objeto de tipo command para hacer un requerimiento a la base de datos, enviamos un string SQL y la conexión

            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt) 'Llenamos el adaptador con el comando SQL
            darCnt = cmdCnt.ExecuteReader() 'Llena el datareader

            If darCnt.HasRows = True Then 'Si tiene registros
                If darCnt.Read = True Then
                    Try
                        ' Column ordinal 10 is the eleventh column of the CntPrm row; GetString
                        ' throws on DBNull, which the inner Catch turns into an empty account.
                        modCtaRes = darCnt.GetString(10).Trim 'Cta de Resultados
                    Catch excS As Exception
                        modCtaRes = ""
                    End Try
                End If
            End If
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Fills one layout row, the one at the shared index intI, on the worker thread. The rules are
    ''' the same as in Leer_Efi. Rows must be done in aOrd order, so a type 2 row sees the decSubTot
    ''' slots that earlier type 1 rows have already stored. Any exception is shown and only that row
    ''' is skipped.
    ''' </summary>
    Private Sub Calcular_DecTot()

        Try
            ' intI is set by the Bw1_DoWork loop. Calcula_totalAct and the other total methods
            ' also use intI, which is why the combos that could start them are disabled during the
            ' run.
            dr1 = dasCdxBG.Tables("tblGrid").Rows(intI)

            Try
                strReg1 = dr1("aReg1")
            Catch exc1 As Exception
                strReg1 = "0"
            End Try

            Try
                strCta1 = dr1("aCta1")
            Catch exc1 As Exception
                strCta1 = "0000"
            End Try

            Try
                strNum1 = dr1("aNum1")
            Catch exc1 As Exception
                strNum1 = "00"
            End Try

            Try
                strFor1 = dr1("aFor1")
            Catch exc1 As Exception
                strFor1 = "0"
            End Try


            Try
                strReg2 = dr1("aReg2")
            Catch exc1 As Exception
                strReg2 = "0"
            End Try

            Try
                strCta2 = dr1("aCta2")
            Catch exc1 As Exception
                strCta2 = "0000"
            End Try

            Try
                strNum2 = dr1("aNum2")
            Catch exc1 As Exception
                strNum2 = "00"
            End Try

            Try
                strFor2 = dr1("aFor2")
            Catch exc1 As Exception
                strFor2 = "0"
            End Try

            Select Case Val(strReg1)
                Case 0 'Obtiene el total de una Cuenta. Sumas vertical.
                    Select Case Val(Mid(strCta1, 1, 1))
                        Case 1
                            intM = 1
                            strCtaX = strCta1
                            Busca_Tot()
                            dr1("aTot1") = decTot
                            dr1("aNom1") = strNom
                        Case 2, 3
                            intM = -1
                            strCtaX = strCta1
                            Busca_Tot()
                            If strCtaX = Mid(modCtaRes, 1, 4) Then
                                dr1("aTot1") = decRes
                            Else
                                dr1("aTot1") = decTot
                            End If
                            dr1("aNom1") = strNom
                    End Select
                Case 1 'Suma horizontal.
                    strFor1 = Replace(dr1("aFor1"), " ", "")
                    intL = Fix((Len(strFor1.Trim) - 4) / 5 + 1)
                    decSum = 0
                    For intJ = 1 To intL
                        strCtaX = Mid(strFor1, 5 * (intJ - 1) + 1, 4)
                        If intJ = 1 Then
                            strSig = "+"
                        Else
                            strSig = Mid(strFor1, 5 * (intJ - 1), 1)
                        End If

                        Select Case Mid(strCtaX, 1, 1)
                            Case 1
                                intM = 1
                            Case 2, 3
                                intM = -1
                        End Select

                        Busca_Tot() 'Obtiene el total de una Cuenta. Sumas vertical.

                        If strSig = "-" Then
                            decSum = decSum - decTot
                        Else
                            decSum = decSum + decTot
                        End If
                    Next

                    If Mid(strCtaX, 1, 1) = "3" Then
                        dr1("aTot1") = decSum + decRes
                        decSubTot(Val(strNum1)) = decSum + decRes
                    Else
                        dr1("aTot1") = decSum
                        decSubTot(Val(strNum1)) = decSum
                    End If

                Case 2
                    strFor1 = dr1("aFor1")
                    intL = Fix((Len(strFor1.Trim) - 1) / 3 + 1)
                    decSum = 0
                    For intJ = 1 To intL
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

                    dr1("aTot1") = decSum

                Case 3
                    dr1("aReg1") = "3"
                    dr1("aCta1") = ""
                    dr1("aNom1") = ""
                    dr1("aNum1") = ""
                    dr1("aFor1") = ""

            End Select

            Select Case Val(strReg2)
                Case 0 'Obtiene el total de una Cuenta. Sumas vertical.
                    Select Case Val(Mid(strCta2, 1, 1))
                        Case 1
                            intM = 1
                            strCtaX = strCta2
                            Busca_Tot()
                            dr1("aTot2") = decTot
                            dr1("aNom2") = strNom
                        Case 2, 3
                            intM = -1
                            strCtaX = strCta2

                            Busca_Tot()

                            ' The result-account row on the right side needs decResAct, so
                            ' cnnBDCntSum must be open, as Bw1_DoWork ensures.
                            If strCtaX = Mid(modCtaRes, 1, 4) Then
                                Calcular_DecResAct()
                                dr1("aTot2") = decRes + decResAct
                            Else
                                dr1("aTot2") = decTot
                            End If
                            dr1("aNom2") = strNom
                    End Select
                Case 1 'Suma horizontal.
                    strFor2 = Replace(dr1("aFor2"), " ", "")
                    intL = Fix((Len(strFor2.Trim) - 4) / 5 + 1)
                    decSum = 0
                    For intJ = 1 To intL
                        strCtaX = Mid(strFor2, 5 * (intJ - 1) + 1, 4)
                        If intJ = 1 Then
                            strSig = "+"
                        Else
                            strSig = Mid(strFor2, 5 * (intJ - 1), 1)
                        End If

                        Select Case Mid(strCtaX, 1, 1)
                            Case 1
                                intM = 1
                            Case 2, 3
                                intM = -1
                        End Select

                        Busca_Tot()

                        If strSig = "-" Then
                            decSum = decSum - decTot
                        Else
                            decSum = decSum + decTot
                        End If
                    Next

                    If Mid(strCtaX, 1, 1) = "3" Then
                        dr1("aTot2") = decSum + decRes
                        decSubTot(Val(strNum2)) = decSum + decRes
                    Else
                        dr1("aTot2") = decSum
                        decSubTot(Val(strNum2)) = decSum
                    End If
                Case 2
                    strFor2 = dr1("aFor2")
                    intL = Fix((Len(strFor2.Trim) - 1) / 3 + 1)
                    decSum = 0
                    For intJ = 1 To intL
                        strNumX = Mid(strFor2, 3 * (intJ - 1) + 1, 2)
                        If intJ = 1 Then
                            strSig = "+"
                        Else
                            strSig = Mid(strFor2, 3 * (intJ - 1), 1)
                        End If

                        If strSig = "-" Then
                            decSum = decSum - decSubTot(Val(strNumX))
                        Else
                            decSum = decSum + decSubTot(Val(strNumX))
                        End If
                    Next

                    dr1("aTot2") = decSum

                Case 3
                    dr1("aReg2") = "3"
                    dr1("aCta2") = ""
                    dr1("aNom2") = ""
                    dr1("aNum2") = ""
                    dr1("aFor2") = ""

            End Select
        Catch excS As Exception
            MessageBox.Show(excS.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the two connections that Busca_Tot and Calcular_DecSum use, fills the layout rows one
    ''' by one in order, then closes both. If an exception escapes, such as a failed Open,
    ''' RunWorkerCompleted receives it in e.Error.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As System.Object, _
                           ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork

        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()

        cnnBDCntSum.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum.Open()

        For intI = 0 To davCdxBG.Count - 1
            ' Cancellation is checked before each row, so a row already started is finished and
            ' later rows keep the values from the view.
            If Bw1.CancellationPending = True Then
                e.Cancel = True
                Exit For
            Else
                ' The reported value is the row index, not a percentage; the bar's maximum was set
                ' to the row count, so it stays in range.
                Bw1.ReportProgress(intI)

                Calcular_DecTot()

            End If
        Next

        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()

        cnnBDCntSum.Close()
        cnnBDCntSum.Dispose()
        
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and moves the bar to the row index that DoWork reported.
    ''' </summary>
    Private Sub Bw1_ProgressChanged(ByVal sender As System.Object, _
                                    ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends, whether it finished, was cancelled or failed. The
    ''' combos are enabled again in every case.
    ''' </summary>
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        If e.Cancelled = True Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf e.Error IsNot Nothing Then
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else

            ' On success the filled layout view is passed to the report form through modDataView.
            modDataView = davCdxBG

            ' The toolbar handler has already restored the shared month by now, so the combo's
            ' month is applied again just for this report and put back afterward.
            strMesOpeA = modMesOpe 'Salva mes de operación
            strNomMesA = modNomMes
            strAnoA = modAno

            modMesOpe = (cmbMes.SelectedIndex + 1).ToString
            strMesOpe = modMesOpe
            modNomMes = cmbMes.SelectedItem
            strAnoA = modAno

            Dim frmVar As New frmCnt_ImpReportes()
            frmVar.ShowDialog()

            modMesOpe = strMesOpeA
            modNomMes = strNomMesA
            modAno = strAnoA

            strTipo = "R"
            strActividad = "Reporte: Balance General. "
            Registra_seguridad()

            ' DoWork has already closed and disposed cnnBDCntTot; any exception from closing it
            ' again is ignored.
            Try
                cnnBDCntTot.Close()
                cnnBDCntTot.Dispose()
            Catch excS1 As Exception
            End Try

            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
        End If

        PBar1.Value = 0
        cmbMes.Enabled = True
        cmbAno.Enabled = True
    End Sub

    ''' <summary>
    ''' Only requests a stop; DoWork sees CancellationPending before the next row, and
    ''' RunWorkerCompleted then reports the cancellation.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Bw1.CancelAsync()
    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        ' 1.ToString is "1", and with Integer + String VB adds the numbers, so index 2 gives 3,
        ' stored as "3". Only strMesOpe changes here; modMesOpe is set from the combo when a
        ' toolbar button is clicked.
        strMesOpe = cmbMes.SelectedIndex + 1.ToString
        lblNomMes.Text = cmbMes.SelectedItem.ToString
        Exhibe_EdoFin()
    End Sub

    ''' <summary>
    ''' Reloads the three grids for strMesOpe, computes the result and shows it. The result is then
    ''' added into decCap, so decCap includes the result until the next capital total. For example,
    ''' 1000, 600 and 300 give a result of 100, capital shows 400, and liabilities plus capital
    ''' shows 1000.
    ''' </summary>
    Private Sub Exhibe_EdoFin()

        Exhibe_Activo()
        Exhibe_Pasivo()
        Exhibe_Capital()
        decRes = decAct - (decPas + decCap)
        lblRes.Text = Format(decRes, "#,##0.00")
        decCap = decCap + decRes

        lblCap.Text = Format(decCap, "#,##0.00")
        ' Liabilities plus capital including the result always equals assets, since decPas +
        ' decCap + (decAct - decPas - decCap) = decAct, so both labels show decAct.
        lblPasCap.Text = Format(decAct, "#,##0.00")
        lblActTot.Text = Format(decAct, "#,##0.00")

        ' Resetting the print date to today means a report gets modFecSta " " unless the user
        ' picks another date first.
        dtpFecImp.Text = Today.ToShortDateString

        modStrSort = ""
        grdAct.Focus()

    End Sub

End Class
End Namespace
