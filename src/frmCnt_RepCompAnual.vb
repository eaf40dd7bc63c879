' Builds a comparative income report over five consecutive fiscal years, each kept in its own
' database. The rows come either from a user-defined report layout or from the sub-accounts of one
' chosen account. Report rows are loaded into the DataSet table tblGrid and shown through davCdx.
' Validar_Cnx_a_BD then tests each year's database, and Bw1 (or Iniciar_Proceso) visits the years
' in order while Calcular_Saldos writes each year's amounts into the columns Ene to May, used here
' as year slots 1 to 5. The methods share form fields such as intK for the current slot, decSubTot
' for numbered row values and bolSta for reachable databases. The filled view goes to a shared
' print form through module variables, as a table or as a chart of one row.
Imports System.Data.SqlClient
Namespace TeldeLio
Public Class frmCnt_RepCompAnual
    Inherits System.Windows.Forms.Form
    'Clases
    Private claExhibeLogo As New claseExhibeLogo
    '
    'Conexion a la BD de Contabilidad
    Private cnnBDCnt As New SqlConnection
    ''' <summary>
    ''' Carries the SUM queries of Calcular_Saldos and its helpers; it points at one year's database
    ''' at a time, opened by Bw1_DoWork or Iniciar_Proceso and closed after that year.
    ''' </summary>
    Private cnnBDCntSum2 As New SqlConnection
    Private cnnBDCntCdx5 As New SqlConnection
    Private cnnBDCntCdxTot As New SqlConnection
    Private cnnBDCntTot As New SqlConnection
    Private cnnBDCntMay As New SqlConnection
    Private cnnBDCntRub As New SqlConnection
    '
    'Variables de la seleccion del reporte personalizado
    Private dapRepPer As New SqlDataAdapter
    Private cmdRepPer As New SqlCommand
    Private darRepPer As SqlDataReader
    Private dasRepPer As New DataSet
    Private strRepPer As String

    Private dapCnt As New SqlDataAdapter
    Private darCnt As SqlDataReader
    Private cmdCnt As New SqlCommand

    'Variables de El Data Adapter, el Data set y el Data View
    Private dapCdx As New SqlDataAdapter
    ''' <summary>
    ''' Holds the table tblGrid, filled with report rows by Exhibe_Grid or with accounts by
    ''' Exhibir_Cuentas. Clear removes rows but not columns, so a later Fill into the same table
    ''' keeps the columns of the earlier fill and adds its own.
    ''' </summary>
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    ''' <summary>
    ''' DefaultView of tblGrid that the grid, the calculations and the print form all read; in
    ''' account mode its RowFilter on aSta hides rows, and Calcular_Saldos walks it by index.
    ''' </summary>
    Private davCdx As New DataView
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    Private davCdx3 As New DataView
    Private datCdx3 As New DataTable
    Private strCdx As String
    'Variables de el Data Adapter y el Data View Para realizar los calculos
    Private dapCdx5 As New SqlDataAdapter
    Private dasCdx5 As New DataSet
    Private davCdx5 As New DataView
    Private datCdx5 As New DataTable
    Private strCdx5 As String
    Private cmdRub As New SqlCommand
    Private strRub As String
    'Variables de El Data Adapter, el Data set y el Data View
    Private dapCdxTot As New SqlDataAdapter
    Private dasCdxTot As New DataSet
    Private davCdxTot As New DataView
    Private strCdxTot As String
    '
    'Variables para la hoja de datos del Mayor del Catalogo 
    Private dapMay As New SqlDataAdapter
    Private dasMay As New DataSet
    Private datMay As New DataTable
    Private strMay As String
    'Variables sumarizar filas
    Private strSum2 As String
    Private cmdSum2 As New SqlCommand
    '
    'Variables para las sumas del pie de pagina del grid
    Private dapTot As New SqlDataAdapter
    Private dasTot As New DataSet
    Private strTot As String
    '
    'Se declara el formulario de impresion
    Private frmImpCatalogo As New frmCnt_ImpReportes
    '
    Private strPrm As String
    ''' <summary>
    ''' Key of the CntPrm row that Leer_Parametros reads.
    ''' </summary>
    Private strClave As String = "0001"
    Private strClaveParametros As String
    Private intMensaje As Integer
    Private intI As Integer
    'Registros en la tabla temporal Catalogo
    Private bolNuevoCdx As Boolean
    '
    'Constantes de Cuenta
    Private strCtaContab As String
    '
    'Variables que inicializan la forma
    Private bolExisteMay As Boolean
    Private bolExisteRepPer As Boolean
    '
    'Variables del SuBTotal del Mayor
    Private decTot As Decimal
    Private decAct As Decimal
    Private decPas As Decimal
    Private decCap As Decimal
    Private decRes As Decimal
    Private intJ As Integer
    Private intP As Integer
    ''' <summary>
    ''' Sign applied to debits minus credits in the balance helpers: -1 for accounts whose key
    ''' starts with 2, 3 or 4 and 1 for 1 or 5. A credit balance on a 4 account therefore shows
    ''' positive, e.g. debits 1,000 and credits 51,000 give -1 * (1,000 - 51,000) = 50,000.
    ''' </summary>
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
    '
    'Variables para hacer el filtro para exhibir tipo y nombre de reporte personalizado
    Private strFiltro As String
    Private strReg As String

    '
    'Variables para el cambio dolar/pesos
    Private StrTc As String
    Private strMon As String
    '
    'Variables de paso de informacion al formulario de impresion
    Private strNomRep As String
    '
    'Variables para la tabla Temporal Catalogos 
    Private strAno As String
    ''' <summary>
    ''' Values of the current pass by two-digit row number aNum1, indexes 0 to 100. Subtotal rows
    ''' (aReg1 2) and indicator rows (aReg1 4) read it; rows run in aOrd order, so a formula sees
    ''' the values that rows earlier in the order set during this pass.
    ''' </summary>
    Private decSubTot(100) As Decimal
    Private decRub(3) As Decimal
    Private decRubro As Decimal
    Private decDebe As Decimal
    Private decHaber As Decimal
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decFac As Decimal
    Private decSum2 As Decimal
    ''' <summary>
    ''' Period mode of Calcular_Saldos: 1 writes into the month column picked by intMes, 2 into the
    ''' year slot picked by intK. Bw1_DoWork and Iniciar_Proceso always set 2.
    ''' </summary>
    Private intPer As Integer
    Private intMes As Integer
    Private intS As Integer
    Private intCon As Integer
    Private intMax As Integer
    Private intMax2 As Integer
    Private intMaxMes As Integer
    Private intMesPrm As Integer
    Private decMes(13) As Decimal
    ''' <summary>
    ''' Twelve monthly exchange rates read from CntPrm ordinals 12 to 23 into indexes 1 to 12; index
    ''' 0 is not filled. Calcular_Dolares divides each amount column by the rate with the same
    ''' position.
    ''' </summary>
    Private decTc(12) As Decimal
    Private decIng As Decimal
    Private decEgr As Decimal
    Private decUti As Decimal
    Private decImp As Decimal
    Private decCto As Decimal
    Private decGto As Decimal
    Private strOrd As String
    Private Respuesta
    Private intAnoI As Integer
    Private intAnoF As Integer
    Private intAno As Integer
    ''' <summary>
    ''' Year slot 1 to 5, where 1 is the selected year minus 4 and 5 the selected year. The year
    ''' loops raise it in step with intAno, and it picks the column written, the bolSta entry and
    ''' the progress value.
    ''' </summary>
    Private intK As Integer
    ''' <summary>
    ''' Month number 1 to 12 from cmbMes, set when computing. With averaging it limits the last year
    ''' to MONTH(aFec) &lt;= intMesSel and is that year's divisor when it is the current calendar
    ''' year.
    ''' </summary>
    Private intMesSel As Integer
    ''' <summary>
    ''' Index of cmbMesCom captured at compute time: 0 means the whole year, 1 to 12 restricts every
    ''' year's sums to that aMes.
    ''' </summary>
    Private intMesCom As Integer
    Private intLong As Integer
    ''' <summary>
    ''' Row index reached in account mode. The worker writes it and Bw1_ProgressChanged shows it in
    ''' pBar2; Calcular_Saldos sets it back to 0 when it ends.
    ''' </summary>
    Private intKont As Integer
    Private strCnnBDCnt As String
    Private strBDCnt As String
    Private strAnoX As String
    Private strMsgAno As String
    Private strMesOpe As String
    Private strCtaContable As String
    ''' <summary>
    ''' Result of Validar_Cnx_a_BD per slot, indexes 1 to 5. A False slot is skipped by the year
    ''' loops, so its column keeps the 0.00 it was loaded with.
    ''' </summary>
    Private bolSta(5) As Boolean
    Private bolStaCnx As Boolean
    Private bolRespuesta As Boolean
    ''' <summary>
    ''' True when the selected year equals today's year; Verifica_promedio then divides slot 5 by
    ''' intMesSel instead of 12.
    ''' </summary>
    Private BolAnoActual As Boolean
    ''' <summary>
    ''' True until the end of the Load handler. While it is True, txtRep_TextChanged, Exhibe_RepPer
    ''' and cmbMesCom_SelectedIndexChanged load nothing, so combo changes made during setup run no
    ''' report queries.
    ''' </summary>
    Private bLoad As Boolean = True
    Private claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Order matters: Leer_Parametros must fill decTc before any dollar conversion, and
    ''' Iniciar_forma builds tblGrid before its first row is selected. bLoad turns False only after
    ''' the combos are set, so their change events skip report loading.
    ''' </summary>
    Private Sub frmCnt_RepCompAnual_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modCtaContab = ""
        Carga_ComboAno()
        'Fija la clave del Reporte de Parametros
        strClaveParametros = "0001"
        'Lee la tabla de Parametros de Contabilidad
        Leer_Parametros()
        Cursor.Current = Cursors.WaitCursor
        Iniciar_forma()
        Cursor.Current = Cursors.Default
        intCon = 0
        If davCdx.Count > 0 Then
            grdCdx.Select(0)
            Asigna_Campos()
        End If
        lblNomMes.Text = modNomMes
        ' Pads the operating month to two digits, e.g. "3" becomes "03", for the month choice
        ' below; strMesOpe is set back to the unpadded modMesOpe at the end.
        strMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        dtpFecImp.Value = Today.Date
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = False
        ' Operating months 1 and 2 both map to index 0 and any later month to month minus 2, e.g.
        ' month 7 gives index 5; the line after the year choice then sets today's month.
        Select Case CInt(strMesOpe)
            Case 1, 2
                cmbMes.SelectedIndex = 0
            Case Else
                cmbMes.SelectedIndex = CInt(strMesOpe) - 2
        End Select
        tbaPrincipal.Buttons(6).Enabled = False
        ' Matches against the strings 2000 to 2100 added by Carga_ComboAno, and raises
        ' cmbAno_SelectedIndexChanged, which sets the year headers and the month combo.
        cmbAno.SelectedItem = Today.Year.ToString
        cmbMes.SelectedIndex = Today.Month - 1
        cmbMesCom.SelectedIndex = 0
        bLoad = False
        strMesOpe = modMesOpe
        txtRep.Focus()
    End Sub
#Region "Botones de la Barra de Herramientas"
    ''' <summary>
    ''' Button 2 prints the computed view as a table, 4 prints a chart of the current row, 6
    ''' computes the five years in Bw1 and 8 opens another report form. Buttons 2 and 4 are enabled
    ''' only when a computation completes, and most selection changes disable them again.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim bolAudAno As Boolean = True
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Try
                    'Asigna el nombre del reporte
                    modTitRep = strNomRep
                    'Indica el tipo de reporte
                    modRep = 57
                    ' In account mode (chkRcc checked) the print title is the account name that
                    ' Asigna_Campos took from the selected row, instead of the report name found
                    ' by Leer_RepPer.
                    Select Case chkRcc.Checked
                        Case False
                            'Edo Res Personalizado
                            mTipRep = 0
                        Case True
                            'Edo Res Cuentas por rubro
                            mTipRep = 1
                            modTitRep = modNomCta
                    End Select
                    'Define Los Anos a exhibir
                    mA01 = (cmbAno.SelectedItem - 4).ToString
                    mA02 = (cmbAno.SelectedItem - 3).ToString
                    mA03 = (cmbAno.SelectedItem - 2).ToString
                    mA04 = (cmbAno.SelectedItem - 1).ToString
                    If chkProm.Checked = True Then
                        mA05 = cmbAno.SelectedItem.ToString & " - " & Mid(cmbMes.SelectedItem, 1, 3)
                    Else
                        mA05 = cmbAno.SelectedItem.ToString
                    End If
                    'Fecha de impresion
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    'Modena 
                    If chkDll.Checked = True Then
                        modMon = "1"
                        strMon = "Dólares"
                    Else
                        modMon = "0"
                        strMon = ""
                    End If
                    ' modFecSta is "f" only when the print date differs from today.
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    Calcular_Mes()
                    modDataView = davCdx
                    ' The print form reads modDataView and the module variables set above;
                    ' bolNuevoCdx is set after it closes.
                    frmImpCatalogo.ShowDialog()
                    'Registro bitacora 
                    strTipo = "R"
                    strActividad = "Reporte: Estado de Resultados Anual. " & strMon
                    Registra_seguridad()
                    bolNuevoCdx = True
                Catch Err As Exception
                    MessageBox.Show(Err.Message.ToString)
                End Try
                Cursor.Current = Cursors.Default
            Case 4
                '------------------------------------------------------------------------------------------------------------------
                Cursor.Current = Cursors.WaitCursor
                '
                mMsgAnos = ""
                'Define Los Anos a exhibir
                mA01 = (cmbAno.SelectedItem - 4).ToString
                mA02 = (cmbAno.SelectedItem - 3).ToString
                mA03 = (cmbAno.SelectedItem - 2).ToString
                mA04 = (cmbAno.SelectedItem - 1).ToString
                mA05 = cmbAno.SelectedItem.ToString
                ' Builds one caption line with the five years spaced for the chart: 31 spaces
                ' before the first year, 24 before the second and 23 before each later one.
                mMsgAnos = StrDup(31, " ") & mA01
                mMsgAnos = mMsgAnos & StrDup(24, " ") & mA02
                mMsgAnos = mMsgAnos & StrDup(23, " ") & mA03
                mMsgAnos = mMsgAnos & StrDup(23, " ") & mA04
                mMsgAnos = mMsgAnos & StrDup(23, " ") & mA05
                modTitRep = strNomRep
                modRep = 58
                Select Case chkRcc.Checked
                    Case False
                        'Edo Res Personalizado
                        mTipRep = 0
                    ' bolAudAno is True, so this branch is the checked case.
                    Case bolAudAno
                        'Edo Res Cuentas por rubro
                        mTipRep = 1
                        modTitRep = modNomCta2
                End Select
                'Asigna el nombre del reporte
                intS = grdCdx.CurrentRowIndex
                ' Copies only the rows visible through davCdx, so in account mode the rows hidden
                ' by the aSta filter are left out of the chart data.
                datCdx = davCdx.Table.Clone
                For intI = 0 To davCdx.Count - 1
                    datCdx.ImportRow(davCdx.Item(intI).Row)
                Next
                ' The CntCat query does not select aCon, so account rows are numbered 0, 1, 2 and
                ' so on in both the original view and the copy, and the aCon filter below then
                ' picks exactly the grid's current row.
                If chkRcc.Checked = True Then
                    For intI = 0 To davCdx.Count - 1
                        davCdx.Item(intI).Item("aCon") = intI
                    Next
                End If
                davCdx2 = New DataView
                davCdx2 = datCdx.DefaultView
                If chkRcc.Checked = True Then
                    For intI = 0 To davCdx.Count - 1
                        davCdx2.Item(intI).Item("aCon") = intI
                    Next
                End If
                ' Filters the copy to the row sharing the current grid row's aCon, e.g. aCon 12
                ' gives "(aCon = '12')"; the chart receives that row and lblReg shows how many
                ' matched.
                strFiltro = "(aCon = " & PreparaStr(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCon").ToString.Trim) & ")"
                davCdx2.RowFilter = strFiltro
                lblReg.Text = davCdx2.Count.ToString
                ' For dollars, davCdx is reassigned to the filtered copy view here and keeps that
                ' value after the chart closes.
                If chkDll.Checked = True Then
                    davCdx = New DataView
                    davCdx = davCdx2
                    Calcular_Dolares()
                    davCdx2 = New DataView
                    davCdx2 = davCdx
                End If
                Calcular_Mes()
                Try
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    'Modena 
                    If chkDll.Checked = True Then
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
                    ' After a dollar chart the one-row filter is lifted from the copy.
                    If chkDll.Checked = True Then
                        strFiltro = ""
                        davCdx2.RowFilter = strFiltro
                        lblReg.Text = davCdx2.Count.ToString
                    End If
                    'Registro bitacora 
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de Barras de Estado de Resultados Anual. " & strMon
                    Registra_seguridad()
                    lblReg.Text = davCdx.Count.ToString
                    grdCdx.Select(intS)
                Catch Err As Exception

                End Try

                Cursor.Current = Cursors.Default
            Case 6
                ' Returns at once while a computation is running, so the shared fields are not
                ' reset under the worker.
                If Bw1.IsBusy Then Exit Sub
                Cursor.Current = Cursors.WaitCursor
                ErrorProv.SetError(txtRep, "")
                ' Report mode needs a report key; account mode takes its rows from the account
                ' list already shown.
                If chkRcc.Checked = False Then
                    If txtRep.Text = "" Then
                        Beep()
                        MessageBox.Show("Debe seleccionar un reporte personalizado", "No autorizado...")
                        txtRep.Focus()
                        Exit Sub
                    End If
                End If
                '
                Validar_Cnx_a_BD()
                bolRespuesta = True
                If bolStaCnx = False Then
                    Beep()
                    ' strMsgAno joins the failing years with ", ", so a length of 4 means exactly
                    ' one year failed, e.g. "2021" against "2019, 2021".
                    If Len(strMsgAno) = 4 Then
                        Respuesta = MessageBox.Show("No hay conexión con la Base de Datos " & Chr(13) & _
                        "de Contabilidad del año " & strMsgAno & Chr(13) & Chr(13) & "Desea continuar ?", "No hay conexión...", MessageBoxButtons.YesNo)
                    Else
                        Respuesta = MessageBox.Show("No hay conexión con las Bases de Datos " & Chr(13) & _
                        "de Contabilidad de los años " & strMsgAno & Chr(13) & Chr(13) & "Desea continuar ? ", "No hay conexión...", MessageBoxButtons.YesNo)
                    End If
                    If Respuesta = vbYes Then
                        bolRespuesta = True
                    Else
                        bolRespuesta = False
                    End If
                End If

                ' Continuing with some databases unreachable still runs: years whose bolSta is
                ' False are skipped and their column stays 0.
                If bolRespuesta = True Then
                    strRep = txtRep.Text
                    ' Report mode reloads the rows so every amount column starts at 0.00 before
                    ' the years are written.
                    If chkRcc.Checked = False Then
                        Exhibe_Grid()
                    End If
                    intMesSel = cmbMes.SelectedIndex + 1
                    intMax = (cmbMes.SelectedIndex + 2) * (davCdx.Count)
                    intMaxMes = cmbMes.SelectedIndex + 1
                    If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
                        BolAnoActual = True
                    Else
                        BolAnoActual = False
                    End If
                    If chkProm.Checked = True Then
                        mMsgPrm = "PROMEDIO MENSUAL"
                    Else
                        mMsgPrm = ""
                    End If
                    ' PBar1 steps once per year slot, matching the intK values the worker reports;
                    ' pBar2 spans the rows, used in account mode.
                    intMax = 5
                    Call Parametros_ProgressBar()
                    intMax2 = davCdx.Count
                    Call Parametros_ProgressBar2()
                    btnCancelar.Visible = True
                    intMesCom = cmbMesCom.SelectedIndex
                    lblReg.Text = ""
                    ' Closes the edit the grid holds on its current row; else the worker's amounts
                    ' and aSta on that row stay pending and the aSta filter hides it.
                    Me.BindingContext(davCdx).EndCurrentEdit()
                    ' The grid stays unbound while the worker writes into the rows from another
                    ' thread; Bw1_RunWorkerCompleted binds it again.
                    grdCdx.DataSource = Nothing
                    Bw1.WorkerReportsProgress = True
                    Bw1.WorkerSupportsCancellation = True
                    Bw1.RunWorkerAsync()
                    ' RunWorkerAsync returns at once, so this count is shown before any year is
                    ' computed.
                    lblReg.Text = davCdx.Count.ToString
                End If
            Case 8
                Cursor.Current = Cursors.WaitCursor
                Dim frmRepAudAnual As New frmCnt_RepAudAnual
                frmRepAudAnual.ShowDialog()
                frmRepAudAnual.Dispose()
                Cursor.Current = Cursors.Default
        End Select
    End Sub
#End Region
#Region "Reporte Personalizado"
    ''' <summary>
    ''' A report loads only once the key reaches MaxLength; the zero padding in txtRep_KeyDown
    ''' brings a short key to three digits. Iniciar_forma resets tblGrid before the report header is
    ''' read.
    ''' </summary>
    Private Sub txtRep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRep.TextChanged
        If bLoad = False Then
            If Len(txtRep.Text) = txtRep.MaxLength Then
                Iniciar_forma()
                Leer_RepPer()
                Exhibe_RepPer()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enables only the compute button, so results of a previous run cannot be printed against a
    ''' changed selection; an unknown key is flagged on txtRep through ErrorProv.
    ''' </summary>
    Private Sub Exhibe_RepPer()
        If bLoad = False Then
            If bolExisteRepPer = True Then
                strRep = txtRep.Text.Trim
                Exhibe_Grid()
                tbaPrincipal.Buttons(2).Enabled = False
                tbaPrincipal.Buttons(4).Enabled = False
                tbaPrincipal.Buttons(6).Enabled = True
            Else
                Beep()
                ErrorProv.SetError(txtRep, "No existe el reporte")
                tbaPrincipal.Buttons(2).Enabled = False
                tbaPrincipal.Buttons(4).Enabled = False
                tbaPrincipal.Buttons(6).Enabled = False
                txtRep.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' On Enter or Down a short key is left-padded with zeros to three digits, e.g. "7" becomes
    ''' "007"; setting Text raises txtRep_TextChanged.
    ''' </summary>
    Private Sub txtRep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRep.KeyDown
        Select Case True
            Case (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down)
                If Len(txtRep.Text) <> txtRep.MaxLength Then
                    txtRep.Text = StrDup(3 - Len(txtRep.Text.Trim), "0") & txtRep.Text.Trim
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape characters are swallowed, digits and other control characters such as
    ''' Backspace pass, and everything else is dropped, so typed keys give digits only.
    ''' </summary>
    Private Sub txtRep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRep.KeyPress
        Select Case True
            Case e.KeyChar = ControlChars.Cr, e.KeyChar = ControlChars.Tab, e.KeyChar = ChrW(27)
                e.Handled = True
            Case Char.IsNumber(e.KeyChar), Char.IsControl(e.KeyChar)
            Case Else
                e.Handled = True
        End Select
    End Sub


    ''' <summary>
    ''' The lookup form leaves its choice in modRepPer; setting txtRep.Text then loads that report
    ''' through txtRep_TextChanged.
    ''' </summary>
    Private Sub mnuRepPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepPer.Click
        Dim frmRepPer As New frmCnt_ConsultaRepPer
        frmRepPer.ShowDialog()
        frmRepPer.Dispose()
        If modRepPer = "" Then
            txtRep.Focus()
        Else
            txtRep.Text = modRepPer
        End If
    End Sub
#End Region
#Region "Dataset"
    ''' <summary>
    ''' A click and a double click both take the current row's aCon and name, which the chart filter
    ''' and the print title use.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            Asigna_Campos()
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Checking converts the amounts already in tblGrid. Unchecking recomputes on the UI thread
    ''' through Iniciar_Proceso, after Validar_Cnx_a_BD has set the year range and bolSta that it
    ''' needs.
    ''' </summary>
    Private Sub chkDll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDll.CheckedChanged
        Cursor.Current = Cursors.WaitCursor
        If chkDll.Checked Then
            Calcular_Dolares()
        Else
            If Bw1.IsBusy Then Exit Sub
            strRep = txtRep.Text
            ' Going back to pesos rebuilds the report from the database and recomputes its five
            ' years.
            Exhibe_Grid()
            Validar_Cnx_a_BD()
            intMax = 5
            Call Parametros_ProgressBar()
            Iniciar_Proceso()
        End If
    End Sub
    ''' <summary>
    ''' Synchronous counterpart of Bw1_DoWork: the same year loop and connections, stepping PBar1
    ''' itself, then applying the aSta filter in account mode and enabling the print buttons.
    ''' </summary>
    Private Sub Iniciar_Proceso()
        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") & modMesOpe
        intK = 0
        For intAno = intAnoI To intAnoF
            PBar1.PerformStep()
            intK = intK + 1
            If bolSta(intK) = True Then
                ' Each year has its own database named BDCnt_, the license key, an underscore and
                ' the year; all three connections point at it for that year.
                strBDCnt = "BDCnt_" & modClaveLicencia & "_" & intAno
                strCnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & _
                ";Initial Catalog=" & strBDCnt & ";POOLING=FALSE"
                cnnBDCntTot.ConnectionString = strCnnBDCnt
                cnnBDCntTot.Open()
                cnnBDCntCdx5.ConnectionString = strCnnBDCnt
                cnnBDCntCdx5.Open()
                cnnBDCntSum2.ConnectionString = strCnnBDCnt
                cnnBDCntSum2.Open()
                intPer = 2
                Calcular_Saldos()
                cnnBDCntTot.Close()
                cnnBDCntTot.Dispose()
                cnnBDCntCdx5.Close()
                cnnBDCntCdx5.Dispose()
                cnnBDCntSum2.Close()
                cnnBDCntSum2.Dispose()
            End If
        Next
        If chkRcc.Checked = True Then
            Try
                davCdx.RowFilter = "(aSta = " & PreparaStr(1) & ")"
            Catch Err As Exception
            End Try
            lblReg.Text = davCdx.Count.ToString
        End If
        PBar1.Visible = False
        tbaPrincipal.Buttons(2).Enabled = True
        tbaPrincipal.Buttons(4).Enabled = True
        tbaPrincipal.Buttons(6).Enabled = False
    End Sub
    ''' <summary>
    ''' Runs on a worker thread, reading form controls and writing rows through the shared fields;
    ''' it reports the year slot, so PBar1 moves from 1 to 5.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") & modMesOpe
        intK = 0
        For intAno = intAnoI To intAnoF
            intK = intK + 1
            If bolSta(intK) = True Then
                strBDCnt = "BDCnt_" & modClaveLicencia & "_" & intAno
                strCnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & _
                ";Initial Catalog=" & strBDCnt & ";POOLING=FALSE"
                cnnBDCntTot.ConnectionString = strCnnBDCnt
                cnnBDCntTot.Open()
                cnnBDCntCdx5.ConnectionString = strCnnBDCnt
                cnnBDCntCdx5.Open()
                cnnBDCntSum2.ConnectionString = strCnnBDCnt
                cnnBDCntSum2.Open()
                intPer = 2
                ' Cancellation is checked once per reachable year, after that year's connections
                ' are opened; Calcular_Saldos also checks it per row in account mode.
                If Bw1.CancellationPending Then
                    e.Cancel = True
                    Exit For
                Else
                    ' Progress carries the slot number, which Bw1_ProgressChanged puts straight
                    ' into PBar1.
                    Bw1.ReportProgress(intK)
                    Calcular_Saldos()
                    cnnBDCntTot.Close()
                    cnnBDCntTot.Dispose()
                    cnnBDCntCdx5.Close()
                    cnnBDCntCdx5.Dispose()
                    cnnBDCntSum2.Close()
                    cnnBDCntSum2.Dispose()
                End If
            End If
        Next
        ' A cancel that stopped Calcular_Saldos in the last year is not seen by the check above.
        If Bw1.CancellationPending Then e.Cancel = True
    End Sub
    ''' <summary>
    ''' Runs on the UI thread; pBar2 takes the row index the worker last stored in intKont.
    ''' </summary>
    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PBar1.Value = e.ProgressPercentage
        pBar2.Value = intKont
        lblReg.Text = davCdx.Count.ToString
    End Sub
    ''' <summary>
    ''' Runs on the UI thread once DoWork ends by finishing, by cancel or by an exception; only a
    ''' normal end restores strMesOpe and enables the print buttons.
    ''' </summary>
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        ' Every outcome closes the connections, which a cancel or a failed open leaves open.
        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()
        cnnBDCntCdx5.Close()
        cnnBDCntCdx5.Dispose()
        cnnBDCntSum2.Close()
        cnnBDCntSum2.Dispose()
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            pBar2.Visible = False
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf e.Error IsNot Nothing Then
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else
            strMesOpe = StrDup(2 - Len(strMesOpeAnt.Trim), "0") & strMesOpeAnt.Trim
            btnCancelar.Visible = False
            PBar1.Visible = False
            pBar2.Visible = False
            tbaPrincipal.Buttons(2).Enabled = True
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
            Beep()
        End If
        PBar1.Value = 0
        ' A failed run leaves the rows unfiltered.
        If chkRcc.Checked = True AndAlso e.Error Is Nothing Then
            Try
                ' Applied after all years, on this thread and before the grid is bound again, so
                ' an account with a positive amount in any year stays visible.
                davCdx.RowFilter = "(aSta = " & PreparaStr(1) & ")"
                lblReg.Text = davCdx.Count.ToString
            Catch Err As Exception
            End Try
        End If
        ' Rebinding shows the view whatever the outcome.
        grdCdx.DataSource = davCdx
    End Sub
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Bw1.CancelAsync()
    End Sub
    ''' <summary>
    ''' Fills one year slot, or one month with intPer 1, for every row. In report mode aReg1 picks
    ''' the method: 0 an account balance, 1 a +/- formula of accounts, 2 a +/- sum of numbered rows,
    ''' 3 a header that is blanked, 4 a factor times one numbered row. In account mode each listed
    ''' account's debits or credits go into the slot.
    ''' </summary>
    Private Sub Calcular_Saldos()
        '
        Dim bolAudAno As Boolean = True
        Select Case chkRcc.Checked
            Case False
                'Reporte Personalizado
                For intI = 0 To davCdx.Count - 1
                    Try
                        ' Rows are read from the table by position with davCdx.Count as the bound;
                        ' after Exhibe_Grid the view has no filter and no sort, so both follow the
                        ' same order.
                        dr1 = dasCdx.Tables("tblGrid").Rows(intI)
                        ' Unreadable fields fall back to defaults, e.g. a null aCta1 becomes
                        ' "0000", whose first digit 0 matches no account case, so that row keeps
                        ' its amounts.
                        Try
                            strOrd = dr1("aOrd")
                        Catch Err As Exception
                            strOrd = "0"
                        End Try
                        Try
                            strReg1 = dr1("aReg1")
                        Catch Err As Exception
                            strReg1 = "0"
                        End Try
                        Try
                            strCta1 = dr1("aCta1")
                        Catch Err As Exception
                            strCta1 = "0000"
                        End Try
                        Try
                            strNum1 = dr1("aNum1")
                        Catch Err As Exception
                            strNum1 = "00"
                        End Try
                        Try
                            strFor1 = dr1("aFor1").trim
                        Catch Err As Exception
                            strFor1 = "0"
                        End Try
                        Select Case Val(strReg1)
                            Case 0
                                'Se trata de una cuenta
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
                                                ' decSubTot takes the value before averaging;
                                                ' Verifica_promedio then divides and rewrites the
                                                ' slot, and subtotals built from these rows are
                                                ' divided by the same divisor in their own turn.
                                                decSum = decTot
                                                AsignaDecSum_Ano()
                                        End Select
                                        decSubTot(Val(strNum1)) = decSum
                                        If intMesCom = 0 Then
                                            If chkProm.Checked = True Then
                                                Verifica_promedio()
                                            End If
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
                                                decSum = decTot
                                                AsignaDecSum_Ano()
                                        End Select
                                        decSubTot(Val(strNum1)) = decSum
                                        If intMesCom = 0 Then
                                            If chkProm.Checked = True Then
                                                Verifica_promedio()
                                            End If
                                        End If
                                End Select
                            Case 1
                                'Es un formula con + y - 
                                strFor1 = dr1("aFor1").trim
                                intL = Len(strFor1.Trim)
                                ' Splits the formula at each + or - and adds or subtracts each
                                ' term's balance. For "4100+4200-5100": at the + the term "4100"
                                ' takes the starting +, at the - the term "4200" takes the + seen
                                ' before it, and at the last character "5100" takes the -, so
                                ' decSum = T(4100) + T(4200) - T(5100).
                                decSum = 0 : intP = 1 : strSigS = "+"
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
                                        ' Mid returns a string that is compared with 4 and 5; a
                                        ' term starting with any other digit keeps the intM set
                                        ' for the previous term or row.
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
                                If intMesCom = 0 Then
                                    If chkProm.Checked = True Then
                                        Verifica_promedio()
                                    End If
                                End If
                            Case 2
                                'Es un subtotal
                                strFor1 = dr1("aFor1").trim
                                ' A subtotal formula is two-digit row numbers joined by single
                                ' signs. "01+02-03" has length 8, giving (8 + 1) / 3 = 3 terms at
                                ' positions 1, 4 and 7, each with its sign one position before, so
                                ' decSum = S(1) + S(2) - S(3) read from decSubTot.
                                intL = (Len(strFor1.Trim) + 1) / 3
                                decSum = 0 : decFac = 0
                                intPos = InStr(strFor1, "*")
                                For intJ = 1 To intL
                                    strNumX = Mid(strFor1, 3 * ((intJ - 1)) + 1, 2)
                                    If intJ = 1 Then
                                        strSig = "+"
                                    Else
                                        strSig = Mid(strFor1, 3 * ((intJ - 1)), 1)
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
                                If intMesCom = 0 Then
                                    If chkProm.Checked = True Then
                                        Verifica_promedio()
                                    End If
                                End If
                            Case 3
                                'Encabezado
                                dr1("aReg1") = "3"
                                dr1("aCta1") = ""
                                dr1("aNom1") = ""
                                dr1("aNum1") = ""
                                dr1("aFor1") = ""
                            Case 4
                                'Indicador 
                                strFor1 = dr1("aFor1").trim
                                ' The text before * is a factor in ten-thousandths and the text
                                ' after it a row number, e.g. "2500*05" gives 0.25 * decSubTot(5);
                                ' without a * the value is 0. Indicators are stored in decSubTot
                                ' but never averaged.
                                decSum = 0 : decFac = 0
                                intPos = InStr(strFor1, "*")
                                If intPos <> 0 Then
                                    Try
                                        decFac = CDec(Mid(strFor1, 1, intPos - 1)) / 10000
                                    Catch Err As Exception
                                        decFac = 0
                                    End Try
                                    Try
                                        strNumX = Mid(strFor1, intPos + 1)
                                    Catch err As Exception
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
                                decSubTot(Val(strNum1)) = decSum
                        End Select
                    Catch Err As Exception
                        ' An error on one row is shown and the loop goes on with the next row.
                        MessageBox.Show(Err.Message.ToString)
                    End Try
                Next
            Case True
                'Reporte de Cuentas por Rubro
                If davCdx.Count = 0 Then
                    Beep()
                    ErrorProv.SetError(lblCta, "Debe indicar una cuenta")
                    Exit Sub
                Else
                    ErrorProv.SetError(lblCta, "")
                    For intI = 0 To davCdx.Count - 1
                        intKont = intI
                        If Bw1.CancellationPending Then
                            Exit For
                        Else
                            Bw1.ReportProgress(intK)
                            Try
                                ' A key that cannot be read becomes "" with length 0.
                                strCtaX = davCdx.Item(intI).Item("aClave").Trim
                            Catch Err As Exception
                                strCtaX = ""
                            End Try
                            Try
                                intLen = Len(strCtaX)
                            Catch Err As Exception
                                intLen = 0
                            End Try
                            ' chkDeb picks the column: unchecked sums debits (aDeb), checked sums
                            ' credits (aHab). Entries whose aCve starts with "PA" are left out,
                            ' and matching is by key prefix, so a 9-character key also takes in
                            ' its longer sub-accounts.
                            Select Case chkDeb.Checked
                                Case False
                                    strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " & intLen & ") = " & PreparaStr(strCtaX) & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
                                Case bolAudAno
                                    strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " & intLen & ") = " & PreparaStr(strCtaX) & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
                            End Select
                            cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
                            Try
                                ' No matching rows gives DBNull, counted as 0; no sign is applied
                                ' here, unlike report mode.
                                decSum2 = cmdSum2.ExecuteScalar
                            Catch Err As InvalidCastException
                                decSum2 = 0
                            End Try
                            Call Asignar_decSum2()
                        End If
                    Next
                End If
        End Select
        intKont = 0
    End Sub
    ''' <summary>
    ''' Writes the sum into the column of slot intK, e.g. slot 3 into Mar, on the row at position
    ''' intI of davCdx.
    ''' </summary>
    Private Sub Asignar_decSum2()
        Select Case intK
            Case 1
                davCdx.Item(intI).Item("Ene") = decSum2
            Case 2
                davCdx.Item(intI).Item("Feb") = decSum2
            Case 3
                davCdx.Item(intI).Item("Mar") = decSum2
            Case 4
                davCdx.Item(intI).Item("Abr") = decSum2
            Case 5
                davCdx.Item(intI).Item("May") = decSum2
        End Select
        ' aSta marks accounts with a positive amount in at least one year. Bw1_RunWorkerCompleted
        ' then filters on aSta = 1, hiding accounts that never had one.
        If decSum2 > 0 Then
            davCdx.Item(intI).Item("aSta") = "1"
        End If
    End Sub
    ''' <summary>
    ''' Callers set strCtaX, intLen and intM first; the month or accumulated helper is chosen by
    ''' intPer and leaves its result in decTot.
    ''' </summary>
    Private Sub Calcular_SaldosCuenta()
        ' Only key lengths 4, 9, 14 and 19 are queried. Any other length gives a decTot of 0.
        Select Case Len(strCtaX)
            Case 4, 9, 14, 19
                Select Case intPer
                    Case 1
                        Calcular_SaldosMes()
                    Case 2
                        Calcular_SaldosAcum()
                End Select
            Case Else
                decTot = 0
        End Select
    End Sub
    ''' <summary>
    ''' Sums debits, then credits, for the account prefix in month strMesOpe of the open year's
    ''' database. With intMesCom not 0 the query also requires aMes to equal intMesCom, so both
    ''' month conditions must hold.
    ''' </summary>
    Private Sub Calcular_SaldosMes()
        If intMesCom = 0 Then
            strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " & _
            intLen & ") = " & PreparaStr(strCtaX) & " AND aMes = " & PreparaStr(strMesOpe) & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
        Else
            strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " & _
            intLen & ") = " & PreparaStr(strCtaX) & " AND aMes = " & PreparaStr(strMesOpe) & " AND LEFT(aCve,2) <> " & PreparaStr("PA") & " AND aMes = " & PreparaStr(intMesCom)
        End If
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        Try
            ' SUM over no matching rows returns DBNull, which fails the Decimal conversion and is
            ' counted as 0 here. A query that fails is not caught here.
            decSum2 = cmdSum2.ExecuteScalar
        Catch Err As InvalidCastException
            decSum2 = 0
        End Try
        decDeb = decSum2
        If intMesCom = 0 Then
            strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " & _
            intLen & ") = " & PreparaStr(strCtaX) & " AND aMes = " & PreparaStr(strMesOpe) & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
        Else
            strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " & _
            intLen & ") = " & PreparaStr(strCtaX) & " AND aMes = " & PreparaStr(strMesOpe) & " AND LEFT(aCve,2) <> " & PreparaStr("PA") & " AND aMes = " & PreparaStr(intMesCom)
        End If
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch Err As InvalidCastException
            decSum2 = 0
        End Try
        decHab = decSum2
        decTot = intM * (decDeb - decHab)
    End Sub
    ''' <summary>
    ''' Sums a whole year's debits, then credits, for the account prefix in the open year's
    ''' database. With averaging in slot 5 (intAno = intAnoF) only dates up to month intMesSel
    ''' count, e.g. intMesSel 6 takes January to June; with a compared month only aMes = intMesCom
    ''' counts.
    ''' </summary>
    Private Sub Calcular_SaldosAcum()
        If intMesCom = 0 Then
            If chkProm.Checked = True Then
                If intAno = intAnoF Then
                    strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " & _
                    intLen & ") = " & PreparaStr(strCtaX) & " AND MONTH(aFec) <= " & PreparaStr(intMesSel) & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
                Else
                    strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " & _
                    intLen & ") = " & PreparaStr(strCtaX) & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
                End If
            Else
                strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " & _
                intLen & ") = " & PreparaStr(strCtaX) & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
            End If
        Else
            strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " & _
            intLen & ") = " & PreparaStr(strCtaX) & " AND LEFT(aCve,2) <> " & PreparaStr("PA") & " AND aMes = " & PreparaStr(intMesCom)
        End If
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch Err As InvalidCastException
            decSum2 = 0
        End Try
        decDeb = decSum2
        If intMesCom = 0 Then
            If chkProm.Checked = True Then
                'Promedio mensual
                If intAno = intAnoF Then
                    strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " & _
                    intLen & ") = " & PreparaStr(strCtaX) & " AND MONTH(aFec) <= " & PreparaStr(intMesSel) & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
                Else
                    strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " & _
                    intLen & ") = " & PreparaStr(strCtaX) & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
                End If
            Else
                'Acumulado
                strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " & _
                intLen & ") = " & PreparaStr(strCtaX) & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
            End If
        Else
            strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " & _
            intLen & ") = " & PreparaStr(strCtaX) & " AND LEFT(aCve,2) <> " & PreparaStr("PA") & " AND aMes = " & PreparaStr(intMesCom)
        End If
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch Err As InvalidCastException
            decSum2 = 0
        End Try
        decHab = decSum2
        ' For example an expense account with debits 30,000, credits 2,000 and intM 1 gives decTot
        ' = 28,000.
        decTot = intM * (decDeb - decHab)
    End Sub
    ''' <summary>
    ''' Month mode writer: intMes 1 to 12 picks Ene to Dic; any other value writes nothing.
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
    ''' Turns the slot amount into a monthly average: slot 5 of the current year is divided by the
    ''' months chosen, e.g. 30,000 with intMesSel 6 gives 5,000, while past years and earlier slots
    ''' are divided by 12. It writes the slot whether or not averaging is on.
    ''' </summary>
    Private Sub Verifica_promedio()
        If chkProm.Checked = True Then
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
        Call AsignaDecSum_Ano()
    End Sub
    ''' <summary>
    ''' Slots 1 to 5 land in Ene to May, matching the year headers that cmbAno_SelectedIndexChanged
    ''' puts on grid columns 1 to 5; any other intK writes nothing.
    ''' </summary>
    Private Sub AsignaDecSum_Ano()
        Select Case intK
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
        End Select
    End Sub
    ''' <summary>
    ''' Month mode writer for decSum, with the same intMes to column mapping as AsignaDecTot_Mes.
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
    ''' Builds a SQL literal: a blank value becomes the bare word NULL; otherwise single quotes are
    ''' doubled and the trimmed value is quoted, e.g. ab'c becomes 'ab''c'. Numbers passed in are
    ''' turned into text first, e.g. 1 gives '1'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function
    ''' <summary>
    ''' Shows PBar1 reset to 0, with range 0 to intMax and steps of 1.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    Private Sub Parametros_ProgressBar2()
        pBar2.Visible = True
        pBar2.Minimum = 0
        pBar2.Maximum = intMax2
        pBar2.Value = 0
        pBar2.Step = 1
    End Sub

    ''' <summary>
    ''' A new month voids the printed results until the next computation.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = True
    End Sub
#End Region
#Region "Funciones y Procedimientos de Consulta y Calculo "
    ''' <summary>
    ''' Reads the CntPrm row with key strClave: four account codes from ordinals 38 to 41, each
    ''' falling back to "000" when unreadable, and the twelve exchange rates. A failure on one rate
    ''' shows the error and leaves that rate and the later ones as they were.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            'Buscamos los parametros de la Contabilidad
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    'Cuentas Contables
                    Try
                        modResIng = darCnt.GetString(38).Trim
                    Catch Err As Exception
                        modResIng = "000"
                    End Try
                    Try
                        modResCto = darCnt.GetString(39).Trim
                    Catch Err As Exception
                        modResCto = "000"
                    End Try
                    Try
                        modResGto = darCnt.GetString(40).Trim
                    Catch Err As Exception
                        modResGto = "000"
                    End Try
                    Try
                        modResRes = darCnt.GetString(41).Trim
                    Catch Err As Exception
                        modResRes = "000"
                    End Try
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
                    Catch err As Exception
                        MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch Err As Exception
            MessageBox.Show(Err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The command, reader and connection are released whatever the outcome, so cnnBDCnt
            ' can be opened again by the next query.
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' intCon falls back to 0 when the row has no readable aCon; modNomCta keeps its old value when
    ''' aNom1 cannot be read.
    ''' </summary>
    Private Sub Asigna_Campos()
        Try
            intCon = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCon")
        Catch Err As Exception
            intCon = 0
        End Try
        Try
            modNomCta = davCdx.Item(grdCdx.CurrentRowIndex).Item("aNom1")
            modNomCta = modNomCta.Trim
        Catch Err As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the rows of report strRep joined with its catalog entry, in aOrd order, each with zero
    ''' amounts in Ene to Dic and Tot. The order matters because subtotal rows read decSubTot values
    ''' set by earlier rows; a report without rows leaves the grid empty and nothing selected.
    ''' </summary>
    Private Sub Exhibe_Grid()
        Try
            ' Unbound while refilled: Mono's DataGrid keeps the rows of the old fill otherwise.
            grdCdx.DataSource = Nothing : dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx = "SELECT CntRep.CntRep_Con AS aCon, CntRep.CntRep_Rep AS aRep, CntRepCat.CntRepCat_Tit AS aTit, " & _
            "CntRep.CntRep_Ord AS aOrd, CntRep.CntRep_Reg1 AS aReg1, CntRep.CntRep_Cta1 AS aCta1, CntRep.CntRep_Nom1 AS aNom1, " & _
            "CntRep.CntRep_Num1 AS aNum1, CntRep.CntRep_For1 AS aFor1, 0.00 AS Ene, 0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, " & _
            "0.00 AS May, 0.00 AS Jun, 0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, " & _
            "0.00 AS Tot FROM   CntRepCat INNER JOIN CntRep ON CntRepCat.CntRepCat_Rep = CntRep.CntRep_Rep WHERE  CntRep.CntRep_Rep = " & _
            PreparaStr(strRep) & " ORDER BY CntRep.CntRep_Ord"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            dapCdx.Fill(dasCdx, "tblGrid")
            datCdx = dasCdx.Tables("tblGrid")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            ' The DefaultView keeps the aSta filter of an account comparison; a new load shows all
            ' its rows.
            davCdx.RowFilter = ""
            grdCdx.DataSource = davCdx
            If davCdx.Count > 0 Then
                grdCdx.Select(0) : Asigna_Campos()
            End If
        Catch Err As Exception
            MessageBox.Show(Err.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub
    ''' <summary>
    ''' Looks up the key in txtRep in CntRepCat and takes its second column as the report name used
    ''' for printing; an error or no match leaves bolExisteRepPer False and the name empty.
    ''' </summary>
    Private Sub Leer_RepPer()
        strNomRep = ""
        Try
            bolExisteRepPer = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strRepPer = "SELECT * FROM CntRepCat WHERE CntRepCat_Rep = " & PreparaStr(txtRep.Text)
            cmdRepPer = New SqlCommand(strRepPer, cnnBDCnt)
            dapRepPer.SelectCommand = New SqlCommand(strRepPer, cnnBDCnt)
            darRepPer = cmdRepPer.ExecuteReader
            If darRepPer.HasRows Then
                If darRepPer.Read Then
                    strNomRep = darRepPer.GetString(1).Trim
                    bolExisteRepPer = True
                End If
            End If
        Catch Err As Exception
            MessageBox.Show(Err.Message.ToString)
        Finally
            cmdRepPer.Dispose()
            dapRepPer.Dispose()
            If darRepPer IsNot Nothing Then darRepPer.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Month-by-month variant: for months 1 through the selected one it sets strMesOpe, e.g. "03",
    ''' and runs Calcular_Saldos with intPer 1 into the month columns, then one pass with intPer 2.
    ''' strMesOpe is restored from strMesOpeAnt at the end.
    ''' </summary>
    Private Sub Crear_EdoRes()
        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") & modMesOpe
        ' Sized as months plus one, times rows, e.g. month index 2 and 10 rows give (2 + 2) * 10 =
        ' 40.
        intMax = (cmbMes.SelectedIndex + 2) * (davCdx.Count)
        Call Parametros_ProgressBar()
        intPer = 1
        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()
        cnnBDCntCdx5.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx5.Open()
        For intMes = 1 To cmbMes.SelectedIndex + 1
            strMesOpe = StrDup(2 - Len(intMes.ToString.Trim), "0") & intMes.ToString.Trim
            Calcular_Saldos()
        Next
        intPer = 2
        Calcular_Saldos()
        PBar1.Visible = False
        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()
        cnnBDCntCdx5.Close()
        cnnBDCntCdx5.Dispose()
        strMesOpe = StrDup(2 - Len(strMesOpeAnt.Trim), "0") & strMesOpeAnt.Trim
        tbaPrincipal.Buttons(2).Enabled = True
        tbaPrincipal.Buttons(4).Enabled = True
        tbaPrincipal.Buttons(6).Enabled = False
        Beep()
        PBar1.Visible = False
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Converts value rows (aReg1 0, 1 or 2) to dollars and sets Tot to the sum of the twelve
    ''' columns; header and indicator rows (3 and 4) keep their amounts.
    ''' </summary>
    Private Sub Calcular_Dolares()
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblGrid").Rows(intI)
                Try
                    strReg = dr1("aReg1")
                    Select Case Val(strReg)
                        Case 0, 1, 2
                            ' The division is done in place, so running it twice divides twice,
                            ' and unchecking chkDll reloads from the database instead of
                            ' multiplying back. For example, 20,000 at a rate of 20 becomes 1,000.
                            ' A rate of 0 throws on Decimal division; the Catch shows the error,
                            ' and the row keeps only the columns converted so far.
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
                Catch err As Exception
                    MessageBox.Show(err.Message.ToString)
                End Try
            Catch err As Exception
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Fills the year list with the strings 2000 to 2100; the slot arithmetic elsewhere turns the
    ''' selected string back into a number.
    ''' </summary>
    Private Sub Carga_ComboAno()
        For intI = 2000 To 2100
            strAno = intI.ToString
            Try
                cmbAno.Items.Add(strAno)
            Catch Err As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Grid columns 1 to 5 get the five years, e.g. 2024 gives 2020 to 2024. A past year forces
    ''' December and locks the month; then the results are voided and the report reloaded.
    ''' </summary>
    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        grdCdx.TableStyles.Item(0).GridColumnStyles.Item(1).HeaderText = (cmbAno.SelectedItem - 4).ToString & "  ."
        grdCdx.TableStyles.Item(0).GridColumnStyles.Item(2).HeaderText = (cmbAno.SelectedItem - 3).ToString & "  ."
        grdCdx.TableStyles.Item(0).GridColumnStyles.Item(3).HeaderText = (cmbAno.SelectedItem - 2).ToString & "  ."
        grdCdx.TableStyles.Item(0).GridColumnStyles.Item(4).HeaderText = (cmbAno.SelectedItem - 1).ToString & "  ."
        grdCdx.TableStyles.Item(0).GridColumnStyles.Item(5).HeaderText = (cmbAno.SelectedItem - 0).ToString & "  ."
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
    ''' <summary>
    ''' Averaging and a compared month exclude each other: checking this resets cmbMesCom to the
    ''' whole year, and choosing a month there unchecks it.
    ''' </summary>
    Private Sub chkProm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProm.CheckedChanged
        Status_Promedio()
        Iniciar_botones()
        Exhibe_RepPer()
        If chkProm.Checked = True Then
            cmbMesCom.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' The month combo can be edited only when averaging in the current year; otherwise it shows
    ''' today's month for the current year or December for a past one.
    ''' </summary>
    Private Sub Status_Promedio()
        If chkProm.Checked = True Then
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
    ''' Must run before the year loops: it sets intAnoI and intAnoF, fills bolSta(1..5) by trying
    ''' each year's database and builds strMsgAno. For example, selecting 2024 with 2021 unreachable
    ''' gives bolSta(2) False and strMsgAno "2021".
    ''' </summary>
    Private Sub Validar_Cnx_a_BD()
        intAnoI = CInt(cmbAno.SelectedItem - 4)
        intAnoF = CInt(cmbAno.SelectedItem)
        intK = 0
        bolStaCnx = True
        strMsgAno = ""
        For intAno = intAnoI To intAnoF
            intK = intK + 1
            strBDCnt = "BDCnt_" & modClaveLicencia & "_" & intAno
            strCnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & _
            ";Initial Catalog=" & strBDCnt & ";POOLING=FALSE"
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
    ''' Returns "" when the database in strCnnBDCnt opens and the error text when it does not,
    ''' setting bolSta(intK) to match and closing cnnBDCnt afterwards. State 1 is
    ''' ConnectionState.Open; an already open cnnBDCnt returns "" without trying strCnnBDCnt.
    ''' </summary>
    Public Function PruebaConexion_BDCnt _
    (Optional ByVal UserName As String = "", _
    Optional ByVal Password As String = "", _
    Optional ByVal DataSource As String = "") _
    As String
        'Retorna un mensaje de error de no haber conexión
        'Retorna "" si si hay conexión
        If cnnBDCnt.State <> 1 Then
            'Si no está abierta la conexión la abre, prueba, y luego la cierra
            Try
                cnnBDCnt.ConnectionString = strCnnBDCnt
                cnnBDCnt.Open()
                bolSta(intK) = True
                Return ""
            Catch Err As Exception
                bolSta(intK) = False
                Return Err.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function
#End Region

    ''' <summary>
    ''' Disables both print buttons and enables compute.
    ''' </summary>
    Private Sub Iniciar_botones()
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = True
    End Sub

    ''' <summary>
    ''' Reloads the report when the compared month changes after load; any choice other than the
    ''' whole year clears averaging.
    ''' </summary>
    Private Sub cmbMesCom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMesCom.SelectedIndexChanged
        If bLoad = False Then
            Exhibe_RepPer()
        End If
        If cmbMesCom.SelectedIndex <> 0 Then
            chkProm.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the period caption mMes from intMesCom as captured at the last computation: 0 gives
    ''' ANUAL, 1 to 12 the month names.
    ''' </summary>
    Private Sub Calcular_Mes()
        Select Case intMesCom
            Case 0
                mMes = "ANUAL"
            Case 1
                mMes = "ENERO"
            Case 2
                mMes = "FEBRERO"
            Case 3
                mMes = "MARZO"
            Case 4
                mMes = "ABRIL"
            Case 5
                mMes = "MAYO"
            Case 6
                mMes = "JUNIO"
            Case 7
                mMes = "JULIO"
            Case 8
                mMes = "AGOSTO"
            Case 9
                mMes = "SEPTIEMBRE"
            Case 10
                mMes = "OCTUBRE"
            Case 11
                mMes = "NOVIEMBRE"
            Case 12
                mMes = "DICIEMBRE"
        End Select
    End Sub

    ''' <summary>
    ''' Shows the account frame in account mode and clears the chosen account label.
    ''' </summary>
    Private Sub chkRcc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRcc.CheckedChanged
        Select Case chkRcc.Checked
            Case False
                fraRcc.Visible = False
            Case True
                fraRcc.Visible = True
                lblCta.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' The catalog lookup returns modClaveCnt; a key of 4, 9 or 14 characters lists its
    ''' sub-accounts one level longer, e.g. "4100" lists the 9-character keys starting with "4100".
    ''' Other lengths leave only the reset grid, and an empty choice disables all three buttons.
    ''' </summary>
    Private Sub ConsultarCatálogoDeCuentasToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarCatálogoDeCuentasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCat As New frmCnt_CatCtaDesMay
        frmCat.ShowDialog()
        frmCat.Dispose()
        If modClaveCnt = "" Then
            lblCta.Text = ""
            tbaPrincipal.Buttons.Item(2).Enabled = False
            tbaPrincipal.Buttons.Item(4).Enabled = False
            tbaPrincipal.Buttons.Item(6).Enabled = False
        Else
            ' Iniciar_forma rebuilds tblGrid and clears its aSta filter before the accounts are
            ' filled into it.
            Iniciar_forma()
            lblCta.Text = modClaveCnt
            Try
                modClaveCnt = modClaveCnt.Trim
            Catch err As Exception
                modClaveCnt = ""
            End Try
            'Buscamos si existe la cuenta 
            Select Case Len(modClaveCnt)
                Case 4
                    intLong = 9
                    Exhibir_Cuentas()
                Case 9
                    intLong = 14
                    Exhibir_Cuentas()
                Case 14
                    intLong = 19
                    Exhibir_Cuentas()
            End Select
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills tblGrid with the child accounts of modClaveCnt sorted by name, each with zero amounts
    ''' and aSta 0; Asignar_decSum2 later sets aSta to 1 for accounts with a positive amount in some
    ''' year.
    ''' </summary>
    Private Sub Exhibir_Cuentas()
        Try
            dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            Select Case intLong
                Case 9
                    strCdx = "SELECT CntCat_Clave AS aClave, CntCat_Nombre AS aNom1, CntCat_Nat AS aNat, 0.00 AS Ene, " & _
                    "0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, " & _
                    "0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, " & _
                    "0.00 AS Tot, 0 AS aSTa " & _
                    "FROM CntCat WHERE LEN(CntCat_Clave) = " & PreparaStr(intLong) & " AND LEFT(CntCat_Clave, 4) = " & PreparaStr(modClaveCnt) & " ORDER BY aNom1"
                Case 14
                    strCdx = "SELECT CntCat_Clave AS aClave, CntCat_Nombre AS aNom1, CntCat_Nat AS aNat, 0.00 AS Ene, " & _
                    "0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, " & _
                    "0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, " & _
                    "0.00 AS Tot, 0 AS aSta " & _
                    "FROM CntCat WHERE LEN(CntCat_Clave) = " & PreparaStr(intLong) & " AND LEFT(CntCat_Clave, 9) = " & PreparaStr(modClaveCnt) & " ORDER BY aNom1"
                Case 19
                    strCdx = "SELECT CntCat_Clave AS aClave, CntCat_Nombre AS aNom1, CntCat_Nat AS aNat, 0.00 AS Ene, " & _
                    "0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, " & _
                    "0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, " & _
                    "0.00 AS Tot, 0 AS aSta " & _
                    "FROM CntCat WHERE LEN(CntCat_Clave) = " & PreparaStr(intLong) & " AND LEFT(CntCat_Clave, 14) = " & PreparaStr(modClaveCnt) & " ORDER BY aNom1"
            End Select
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            dapCdx.Fill(dasCdx, "tblGrid")
            datCdx = dasCdx.Tables("tblGrid")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx
            If grdCdx.CurrentRowIndex <> -1 Then
                grdCdx.Select(0)
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = True
    End Sub

    ''' <summary>
    ''' Sets strRep to "999" and reloads tblGrid through Exhibe_Grid, which also clears the view's
    ''' row filter.
    ''' </summary>
    Private Sub Iniciar_forma()
        strRep = "999"
        Exhibe_Grid()
    End Sub

End Class
End Namespace
