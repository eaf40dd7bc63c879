' Defines and produces a customizable income statement (Estado de Resultados) from SQL Server
' data, printed as a report or drawn as a chart. Each statement row is kept in a DataView over
' vwRes and saved to table CntRes through a DataAdapter. A row is an account, a subtotal formula
' of accounts, a total formula of subtotal numbers, a blank line, or a factor applied to a
' subtotal. To report, the rows are reloaded and walked twice in aOrd order: first with the
' month's balances into aTot1, then with balances accumulated up to that month into aTot2. The
' balances are journal sums from vwDiaGrl, and subtotal values reach later rows through the shared
' decSubTot array. The printed report computes on the BackgroundWorker, while the chart computes
' on the UI thread and picks four rows by the order numbers chosen in the parameter combos; most
' state lives in form fields that each routine expects its caller to have set.
Option Explicit On 
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Namespace TeldeLio
Public Class frmCnt_CrearEdoResC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies the image placed in PicLogo when the form loads.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
#Region " Conexiones "
    ''' <summary>
    ''' Each connection field is given modstrcnnBDCnt, opened, and then closed and disposed by the
    ''' routine that uses it, so the connection string is reassigned before every Open. cnnBDCnt is
    ''' shared by Exhibe_Grid, Actualiza_Datos and Leer_Parametros, which therefore must not
    ''' overlap.
    ''' </summary>
    Private cnnBDCnt As New SqlConnection
    Private cnnBDCntDes As New SqlConnection
    ''' <summary>
    ''' Stays open for a whole calculation pass: Calcular_DecTot or Bw1_DoWork opens it, and the
    ''' per-account sum queries in Calcular_SaldosMes and Calcular_SaldosAcum run on it without
    ''' opening it themselves.
    ''' </summary>
    Private cnnBDCntSum2 As New SqlConnection

    Private cnnBDCntCdx As New SqlConnection
    Private cnnBDCntCdxRes As New SqlConnection
    Private cnnBDCntCdxTot As New SqlConnection
    Private cnnBDCntTot As New SqlConnection
    ''' <summary>
    ''' Used by Leer_Mayor, which opens and disposes it itself, and by Valida_Mayor, which expects
    ''' Validar_Cuenta to have opened it for the whole formula check.
    ''' </summary>
    Private cnnBDCntMay As New SqlConnection
    ''' <summary>
    ''' Same split as cnnBDCntMay: Leer_SubCta manages it alone, while Valida_SubCta relies on
    ''' Validar_Cuenta having opened it.
    ''' </summary>
    Private cnnBDCntSubCta As New SqlConnection
    Private cnnBDCntRub As New SqlConnection
    Private cnnBDCntNatCta As New SqlConnection
#End Region

#Region " Dataadapter y datareader "
    Private dapCnt As New SqlDataAdapter
    Private darCnt As SqlDataReader

    Private dapCdxTot As New SqlDataAdapter
    ''' <summary>
    ''' dapCdx fills the grid table and, in Grabar_EdoRes, carries the INSERT, UPDATE and DELETE
    ''' commands that write the grid's row changes back to CntRes.
    ''' </summary>
    Private dapCdx As New SqlDataAdapter, dapDes As New SqlDataAdapter
    ''' <summary>
    ''' Loads a second copy of the vwRes rows into dasCdxRes; the calculation writes its totals into
    ''' that copy, not into the rows bound to the edit grid.
    ''' </summary>
    Private dapCdxRes As New SqlDataAdapter
    Private dapMay As New SqlDataAdapter, dapSubCta As New SqlDataAdapter
    Private dapTot As New SqlDataAdapter
#End Region

#Region " Command "
    Private cmdCnt As New SqlCommand
    Private cmdDes As New SqlCommand, cmdCdx As New SqlCommand, cmdNatCta As New SqlCommand, cmdRub As New SqlCommand
    Private cmdCdxRes As New SqlCommand, cmdMay As New SqlCommand, cmdSubCta As New SqlCommand, cmdTot As New SqlCommand
    Private cmdSum2 As New SqlCommand, cmdDatos As New SqlCommand
#End Region

#Region " Strings "
    Private strPrm, strCdxTot, strCdx, strNatCta, strNat, strDes, strRub, strCdxRes As String
    Private strMay, strTot, strSum2, strSubCta, strDatos As String
#End Region

#Region " Dataset y DataView "
    ''' <summary>
    ''' Holds the vwGre rows used by the chart; Crear_Resultados overwrites aTot in the first four
    ''' of them.
    ''' </summary>
    Private dasCdxTot As New DataSet, davCdxTot As New DataView
    ''' <summary>
    ''' Bound to grdCdx, and grid row positions are used directly as indexes into davCdx, so the
    ''' view must keep the same order as the grid shows.
    ''' </summary>
    Private dasCdx As New DataSet, davCdx As New DataView
    Private datCdx As New DataTable
    Private dasDes As New DataSet, davDes As New DataView
    Private datDes As New DataTable
    Private dasRub As New DataSet, davRub As New DataView
    Private datRub As New DataTable
    ''' <summary>
    ''' The calculation copy of the statement rows, and the data source handed to the printed
    ''' report.
    ''' </summary>
    Private dasCdxRes As New DataSet, davCdxRes As New DataView
    Private datCdxRes As New DataTable
    Private dasMay As New DataSet, davMay As New DataView
    Private datMay As New DataTable
    Private dasSubCta As New DataSet, davSubCta As New DataView
    Private datSubCta As New DataTable
    Private dasTot As New DataSet
    Private davTot As New DataView
    Private datTot As New DataTable
#End Region

    Dim frmImpCatalogo As New frmCnt_ImpReportes
    Private strClaveParametros As String            'Se usa para leer la tabla de parámetros
    ''' <summary>
    ''' intI is the row index Calcular_Saldos reads, and several routines use it as their own loop
    ''' counter. Those loops (Cargar_Combos, Calcula_total, Buscar_StrOrd, Crear_Resultados) must
    ''' therefore not run in the middle of a calculation pass.
    ''' </summary>
    Private intMensaje, intI As Integer
    ''' <summary>
    ''' Holds the MessageBox result of Exhibe_mensaje case 1, which the delete branch compares with
    ''' MsgBoxResult.Yes.
    ''' </summary>
    Private respuesta As Object
    ''' <summary>
    ''' Eleven slots, 0 to 10, filled by Msg_Error.
    ''' </summary>
    Private MsgErr(10) As String

    ''' <summary>
    ''' Set True by Proceso_inicializar and False once a grid row is loaded into the fields.
    ''' Registra_EnGrid uses it to choose between adding a row and editing the current one.
    ''' </summary>
    Dim bolNuevoCdx As Boolean                      'Indica si operación es nuevo registro
    Dim intReg As Integer                           'Obtiene el total de registros 
    Dim strCtaContab As String                      'Guarda cuenta contable
    Dim bolExisteMay, bolExisteSubCta As Boolean    'indica si existe o no el registro
    Dim decDebe, decHaber As Decimal
    Dim strI As String, intP, intK As Integer
    ''' <summary>
    ''' decTot carries the signed balance computed by Calcular_SaldosMes or Calcular_SaldosAcum back
    ''' to Calcular_Saldos.
    ''' </summary>
    Private decTot, decRes As Decimal
    Private intJ, intM, intL, intLen, intPos As Integer
    ''' <summary>
    ''' dr1 is the row currently being read or written: Calcular_Saldos sets it and Asignar_decSum
    ''' writes into it.
    ''' </summary>
    Private dr1, dr2 As DataRow
    Private strCta1, strNom1, strTot1 As String
    Private strCta2, strNom2, strTot2, strCta, strNom, strCtaX, strNumX As String
    Private strReg1, strReg2, strNum1, strNum2, strFor1, strFor2 As String
    Private strCtaMay, strNomMay, strNomSubCta, strDesc, strSig, strSigA, strSigS As String
    'Crear Estados de Resultados
    Dim decSubTot(100), decRub(3), decRubro, decSum, decFac As Decimal
    Private intSubTot As Integer = 0
    'Datos para el grid
    Dim strClave As String = "0001", intCRI As Integer
    Dim bolRegGrd, bolExiste, bolError, bolExisteOrd As Boolean
    Dim bolExisteDes As Boolean

    ''' <summary>
    ''' intPer chooses the period of a pass: 1 sums the operating month and stores into aTot1, 2
    ''' sums every month up to it and stores into aTot2. intmax sizes the progress bar, and intAnt
    ''' keeps the order index from before a save.
    ''' </summary>
    Dim intPer, intmax, intAnt As Integer
    Dim strOrd As String
    ''' <summary>
    ''' The four amounts Crear_Resultados copies into the chart rows, each obtained through decImp
    ''' from Buscar_StrOrd.
    ''' </summary>
    Dim decIng, decCto, decGto As Decimal
    Dim decImp As Decimal
    Dim decDeb, decHab, decSum2 As Decimal
    Private claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Order matters here. The message table and the 000–999 combo items must exist before
    ''' Proceso_inicializar and Leer_Parametros set SelectedIndex values, and the grid must be
    ''' filled before its first row can be selected.
    ''' </summary>
    Private Sub frmCnt_CrearEdoResC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modCtaContab = ""
        strClaveParametros = "0001"


        Msg_Error()
        Cargar_Combos()
        Proceso_inicializar()
        Exhibe_Grid()
        If davCdx.Count > 0 Then
            grdCdx.Select(0)
        End If

        Leer_Parametros()

        lblNomMes.Text = modNomMes
        ' Left-pads the operating month to two characters, so "3" becomes "03"; this is the value
        ' every balance query passes as @Mes.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
        Verifica_Mes()
        Verificar_Reporte()
        cmbOrd.Focus()
    End Sub

    ''' <summary>
    ''' Buttons are identified by their position in tbaPrincipal.Buttons; positions not listed do
    ''' nothing here.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2      'Limpiar()
                Proceso_inicializar()
                bolNuevoCdx = True
                tbaPrincipal.Buttons(4).Enabled = False
                cmbOrd.Focus()
            Case 4      'Borrar()
                ' Deleting through davCdx only marks the row deleted. Grabar_EdoRes then sends the
                ' DELETE to CntRes, and Exhibe_Grid reloads so the grid shows what is actually
                ' stored.
                If grdCdx.CurrentRowIndex <> -1 Then
                    intMensaje = 1
                    Exhibe_mensaje()
                    If respuesta = MsgBoxResult.Yes Then
                        davCdx.Delete(grdCdx.CurrentRowIndex)
                        Grabar_EdoRes()
                        Grabar_Parametros()
                        Exhibe_Grid()
                        Proceso_inicializar()
                        If davCdx.Count > 0 Then
                            ' Any error from UnSelect is ignored; afterwards the current row and
                            ' the selection both move to the last row.
                            Try
                                grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                            Catch ex As Exception
                            End Try
                            grdCdx.CurrentRowIndex = davCdx.Count - 1
                            grdCdx.Select(davCdx.Count - 1)
                        End If
                    End If
                    cmbOrd.Focus()
                End If

            Case 10     'Grabar()
                Beep()
                ' The order index is kept so the combo can step to the next order number after the
                ' save, e.g. 005 becomes 006, stopping at the last item 999.
                intAnt = cmbOrd.SelectedIndex
                bolRegGrd = False
                ' bolRegGrd is set only when the row kind has what it needs: an account whose
                ' first segment has four digits, or no account at all; a subtotal or total with a
                ' formula or a description; or a blank line. The account segments are cleared for
                ' the non-account kinds so no key is stored with them.
                Select Case cmbReg1.SelectedIndex
                    Case 0      'Cuenta
                        If Len(txtCc1.Text) = 4 Or (txtCc1.Text & txtCc2.Text & txtCc3.Text & txtCc4.Text) = "" Then
                            bolRegGrd = True
                        End If
                    Case 1, 2   'Subtotal y Total
                        txtCc1.Text = "" : txtCc2.Text = "" : txtCc3.Text = "" : txtCc4.Text = ""
                        If Len(txtFor1.Text) > 0 Or Len(txtDes1.Text) > 0 Then
                            bolRegGrd = True
                        End If
                    Case 3      'Espacio
                        txtCc1.Text = "" : txtCc2.Text = "" : txtCc3.Text = "" : txtCc4.Text = ""
                        bolRegGrd = True
                End Select
                ' ValidaFormula runs only when the kind check passed, and it can still refuse the
                ' save for a subtotal formula naming accounts missing from the catalog.
                If bolRegGrd AndAlso ValidaFormula() = True Then
                    strCtaContab = ""
                    ' Rebuilds the spaced key from the filled segments, skipping empty ones;
                    ' "4100" and "0001" give "4100 0001".
                    If txtCc1.Text <> "" Then strCtaContab = txtCc1.Text
                    If txtCc2.Text <> "" Then strCtaContab = strCtaContab + " " + txtCc2.Text
                    If txtCc3.Text <> "" Then strCtaContab = strCtaContab + " " + txtCc3.Text
                    If txtCc4.Text <> "" Then strCtaContab = strCtaContab + " " + txtCc4.Text
                    ' An account row with no account is not stored, but the parameter combos are
                    ' still saved below. So Grabar can also be used just to store the chart's
                    ' order numbers.
                    If Not (cmbReg1.SelectedIndex = 0 And strCtaContab = "") Then
                        Registra_EnGrid()
                        Grabar_EdoRes()
                        Exhibe_Grid()
                    End If
                    Grabar_Parametros()
                    Proceso_inicializar()
                    If davCdx.Count > 0 Then
                        Try
                            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                        Catch ex As Exception
                        End Try
                        grdCdx.CurrentRowIndex = davCdx.Count - 1
                        grdCdx.Select(davCdx.Count - 1)
                    End If
                End If
                cmbOrd.SelectedIndex = Math.Min(intAnt + 1, cmbOrd.Items.Count - 1)
                cmbOrd.Focus()
            Case 12     'Imprimir reporte
                ' Unchecked prints the computed statement: the rows are reloaded, the two passes
                ' run on Bw1, and its completion handler shows the report. Checked prints the
                ' formula list straight from the edit grid's view, with no calculation.
                Select Case chkRep.Checked
                    Case False
                        ' IsBusy keeps a second calculation from starting while one is still
                        ' running.
                        If Bw1.IsBusy Then Exit Select
                        Cursor.Current = Cursors.WaitCursor
                        modRep = 18
                        modFecImp = Today.Date.ToShortDateString
                        modFecSta = " "

                        Exhibe_GridRes()
                        ' intmax takes the edit grid's row count. Each pass reports its current
                        ' row index, so the bar fills once per pass.
                        intmax = davCdx.Count
                        Parametros_ProgressBar()
                        btnCancelar.Visible = True
                        Bw1.WorkerReportsProgress = True
                        Bw1.WorkerSupportsCancellation = True
                        Bw1.RunWorkerAsync()
                        Cursor.Current = Cursors.Default
                    Case True
                        modRep = 62
                        modFecImp = Today.Date.ToShortDateString
                        modFecSta = " "
                        modDataView = davCdx
                        frmImpCatalogo.ShowDialog()
                        strTipo = "R"
                        strActividad = "Reporte: Estado Financiero fórmulas "
                        Registra_seguridad()
                End Select

            Case 14     'Graficar Estados Financieros()
                ' The chart path computes on the UI thread through Crear_Resultados. It also
                ' refuses to start while Bw1 is busy, because both paths use the same fields and
                ' calculation tables.
                If Bw1.IsBusy Then Exit Select
                Cursor.Current = Cursors.WaitCursor
                modRep = 22
                Crear_Resultados()
                Try
                    modFecImp = Today.Date.ToShortDateString
                    modFecSta = " "
                    ' chkMes also decides, inside Buscar_StrOrd, whether the chart amounts come
                    ' from aTot1 or aTot2.
                    If chkMes.Checked Then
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
        End Select
    End Sub
    ''' <summary>
    ''' Opens the account catalog dialog, then splits modClaveCnt at the fixed positions 1, 6, 11
    ''' and 16 of the "0000 0000 0000 0000" layout. A shorter key leaves the later segments empty;
    ''' "4100 0001" fills only the first two. Setting each segment fires its TextChanged lookup, and
    ''' txtDes1 is then overwritten with modNomCta.
    ''' </summary>
    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        modBalRes = 2
        Dim frmCatMaySub3 As New frmCnt_CatMaySub3()
        frmCatMaySub3.ShowDialog()
        frmCatMaySub3.Dispose()
        If modClaveCnt = "" Then
            txtCc1.Focus()
        Else
            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            txtCc3.Text = Mid(modClaveCnt, 11, 4)
            txtCc4.Text = Mid(modClaveCnt, 16, 4)
            txtDes1.Text = modNomCta
        End If
    End Sub
    Private Sub cmnuSubCta_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        modBalRes = 2
        Dim frmCatMaySub3 As New frmCnt_CatMaySub3()
        frmCatMaySub3.ShowDialog()
        frmCatMaySub3.Dispose()
        If modClaveCnt = "" Then
            txtCc2.Focus()
        Else
            txtCc2.Text = modClaveCnt
            txtDes1.Text = modNomCta
        End If
    End Sub

    ''' <summary>
    ''' Switches the editable fields to suit the row kind and clears them. Account rows take the
    ''' segments and description; subtotal and total rows take the description, subtotal number and
    ''' formula; blank rows take nothing. Because the fields are cleared here, code that loads a
    ''' stored row must set cmbReg1 before filling the other fields.
    ''' </summary>
    Private Sub cmbReg1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReg1.SelectedIndexChanged
        Select Case cmbReg1.SelectedIndex
            Case 0      'Cuenta
                txtCc1.Enabled = True : txtCc2.Enabled = True : txtCc3.Enabled = True : txtCc4.Enabled = True : txtDes1.Enabled = True
                txtCc1.Text = "" : txtCc2.Text = "" : txtCc3.Text = "" : txtCc4.Text = "" : txtDes1.Text = ""
                cmbNum1.SelectedIndex = 0 : txtFor1.Text = ""
                cmbNum1.Enabled = False : txtFor1.Enabled = False
            Case 1, 2   'Subtotal y Total
                txtCc1.Enabled = True : txtCc2.Enabled = True : txtCc3.Enabled = True : txtCc4.Enabled = True : txtDes1.Enabled = True
                txtCc1.Text = "" : txtCc2.Text = "" : txtCc3.Text = "" : txtCc4.Text = "" : txtDes1.Text = ""
                txtCc1.Enabled = False : txtCc2.Enabled = False : txtCc3.Enabled = False : txtCc4.Enabled = False : txtDes1.Enabled = True
                cmbNum1.Enabled = True : txtFor1.Enabled = True
                cmbNum1.SelectedIndex = 0
            Case 3      'Espacio
                txtCc1.Enabled = True : txtCc2.Enabled = True : txtCc3.Enabled = True : txtCc4.Enabled = True : txtDes1.Enabled = True
                cmbNum1.Enabled = True : txtFor1.Enabled = True
                txtCc1.Text = "" : txtCc2.Text = "" : txtCc3.Text = "" : txtCc4.Text = "" : txtDes1.Text = ""
                cmbNum1.SelectedIndex = 0 : txtFor1.Text = ""
                txtCc1.Enabled = False : txtCc2.Enabled = False : txtCc3.Enabled = False : txtCc4.Enabled = False : txtDes1.Enabled = False
                cmbNum1.Enabled = False : txtFor1.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Once the first segment reaches MaxLength it is looked up as a major account. When found, its
    ''' name fills and locks the description and focus moves on; otherwise focus stays so the user
    ''' can retype.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            Leer_Mayor()
            If bolExisteMay Then
                txtDes1.Text = strNomMay.Trim : txtDes1.Enabled = False
                txtCc2.Focus()
            Else : txtCc1.Focus()
            End If
        End If
    End Sub
    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtCc1.Focus()
            Else : txtCc1.Focus()
            End If
        End If
    End Sub
    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else : e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the two-segment key, e.g. "4100 0001". When it is not in the catalog the segment is
    ''' cleared, which fires this handler again with empty text and does nothing more.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text
            Leer_SubCta()
            If bolExisteSubCta Then
                txtDes1.Text = strNomSubCta.Trim : txtDes1.Enabled = False
                txtCc3.Focus()
            Else : txtCc2.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down left-pads a partial segment with zeros, so "7" becomes "0007". The new text
    ''' fires TextChanged, which does the lookup once the length equals MaxLength; an empty segment
    ''' only keeps focus.
    ''' </summary>
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc2.Text)
                Case 0
                    txtCc2.Focus()
                Case 1
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") + txtCc2.Text
                Case 2
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") + txtCc2.Text
                Case 3
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") + txtCc2.Text
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Swallows Enter, Tab and Escape so they add nothing to the text, and accepts only digits and
    ''' control keys such as Backspace.
    ''' </summary>
    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else : e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text
            strDes = "EXEC sp_NomSubSub @Cta"
            Leer_strDes()
            If bolExisteDes Then
                txtDes1.Text = strDesc.Trim : txtDes1.Enabled = False
                txtCc4.Focus()
            Else : txtCc3.Text = ""
            End If
        End If
    End Sub
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc3.Text)
                Case 0
                    txtCc3.Focus()
                Case 1
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") + txtCc3.Text
                Case 2
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") + txtCc3.Text
                Case 3
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") + txtCc3.Text
            End Select
        End If
    End Sub
    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else : e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The fourth level uses sp_NomSubSubSub. Focus stays on this segment in both outcomes, since
    ''' it is the last one.
    ''' </summary>
    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If Len(txtCc4.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text
            strDes = "EXEC sp_NomSubSubSub @Cta"
            Leer_strDes()
            If bolExisteDes Then
                txtDes1.Text = strDesc.Trim : txtDes1.Enabled = False
                txtCc4.Focus()
            Else : txtCc4.Text = ""
            End If
            txtCc4.Focus()
        End If
    End Sub
    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else : e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc4.Text)
                Case 0
                    txtCc4.Focus()
                Case 1
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") + txtCc4.Text
                Case 2
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") + txtCc4.Text
                Case 3
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") + txtCc4.Text
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick by copying the current grid row into the edit fields and
    ''' switching to edit mode, so the next save updates this row. Each field is read in its own
    ''' Try, so a null or mistyped column falls back to empty text or index 0. cmbOrd and cmbNum1
    ''' are set by index from aOrd and aNum1, which works because item n of those combos is the
    ''' number n.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If Val(davCdx.Count) > 0 Then
            Try : cmbOrd.SelectedIndex = davCdx.Item(grdCdx.CurrentRowIndex).Item("aOrd")
            Catch ex As Exception : cmbOrd.SelectedIndex = 0
            End Try
            Try : cmbReg1.SelectedIndex = davCdx.Item(grdCdx.CurrentRowIndex).Item("aReg1")
            Catch ex As Exception : cmbReg1.SelectedIndex = 0
            End Try
            Select Case cmbReg1.SelectedIndex
                Case 0      'Cuenta
                    Try
                        ' The stored key is split at fixed positions, so only keys in the "0000
                        ' 0000 0000 0000" layout come back intact.
                        txtCc1.Text = Mid(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCta1").ToString.Trim, 1, 4)
                    Catch ex As Exception : txtCc1.Text = ""
                    End Try
                    Try : txtCc2.Text = Mid(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCta1").ToString.Trim, 6, 4)
                    Catch ex As Exception : txtCc2.Text = ""
                    End Try
                    Try : txtCc3.Text = Mid(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCta1").ToString.Trim, 11, 4)
                    Catch ex As Exception : txtCc3.Text = ""
                    End Try
                    Try : txtCc4.Text = Mid(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCta1").ToString.Trim, 16, 4)
                    Catch ex As Exception : txtCc4.Text = ""
                    End Try
                Case 1, 2, 3 'Subtotal o total
                    txtCc1.Text = "" : txtCc2.Text = "" : txtCc3.Text = "" : txtCc4.Text = ""
            End Select
            Try
                txtDes1.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aNom1").ToString.TrimEnd
            Catch ex As Exception : txtDes1.Text = ""
            End Try

            Try : cmbNum1.SelectedIndex = davCdx.Item(grdCdx.CurrentRowIndex).Item("aNum1")
            Catch ex As Exception : cmbNum1.SelectedIndex = 0
            End Try
            Try
                txtFor1.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFor1").ToString.Trim
            Catch ex As Exception : txtFor1.Text = ""
            End Try
            grdCdx.Select(grdCdx.CurrentRowIndex)
            bolNuevoCdx = False
            tbaPrincipal.Buttons(4).Enabled = True
            cmbOrd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resets the edit area to a new, empty account row and disables delete until a grid row is
    ''' picked. The combos must already be filled, because index 0 has to exist.
    ''' </summary>
    Private Sub Proceso_inicializar()
        chkRep.Checked = False
        chkMes.Checked = False
        strCtaContab = ""

        cmbOrd.SelectedIndex = 0
        cmbReg1.SelectedIndex = 0
        txtCc1.Text = "" : txtCc2.Text = "" : txtCc3.Text = "" : txtCc4.Text = ""
        txtDes1.Text = "" : cmbNum1.SelectedIndex = 0 : txtFor1.Text = ""

        bolNuevoCdx = True
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub
    Private Sub Exhibe_Grid()
        '*************************************************************************
        'Propósito: Cargar los datos en el grid de acuerdo con el patrón
        'Parámetros: 
        'Retorno: 
        'Fecha: Marzo 02/2004  Modificación: 12/Ene/06
        '*************************************************************************

        Try
            ' Clearing the set first keeps a reload from appending to the old rows. The grid is
            ' then bound to the table's DefaultView, so adds and deletes through davCdx change the
            ' same table that Grabar_EdoRes writes back.
            dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx = "SELECT * FROM vwRes ORDER BY aOrd"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            dapCdx.Fill(dasCdx, "tblGrid")
            datCdx = dasCdx.Tables("tblGrid")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' Printing needs rows, so button 12 is enabled only when the reload returned at least one.
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(12).Enabled = True
        Else
            tbaPrincipal.Buttons(12).Enabled = False
        End If
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Looks up strCtaContab through sp_Mayor and sets bolExisteMay and strNomMay from the first
    ''' row. No row makes Rows(0) throw inside the inner Try, leaving bolExisteMay False with no
    ''' message; only connection or query errors are shown.
    ''' </summary>
    Private Sub Leer_Mayor()
        'Lee el mayor para verificar si existe en el catálogo
        bolExisteMay = False
        Try
            cnnBDCntMay.ConnectionString = modstrcnnBDCnt
            cnnBDCntMay.Open()
            strMay = "EXEC sp_Mayor @Cta"
            dapMay.SelectCommand = New SqlCommand(strMay, cnnBDCntMay)
            dapMay.SelectCommand.Parameters.AddWithValue("@Cta", ParametroStr(strCtaContab))
            dasMay = New DataSet
            dapMay.Fill(dasMay, "CtaMay")
            datMay = dasMay.Tables("CtaMay")
            If Not dasMay Is Nothing Then
                Try
                    dr1 = dasMay.Tables("CtaMay").Rows(0)
                    strNomMay = dr1.Item("aNom")
                    bolExisteMay = True
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show("Error al leer registro: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMay.Dispose()
            dasMay.Dispose()
            datMay.Dispose()
            cnnBDCntMay.Close()
            cnnBDCntMay.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as Leer_Mayor but through sp_SubCta, reporting through bolExisteSubCta and
    ''' strNomSubCta.
    ''' </summary>
    Private Sub Leer_SubCta()
        'Lee la Sub-Cuenta para verificar si existe en el catálogo
        bolExisteSubCta = False
        Try
            cnnBDCntSubCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntSubCta.Open()
            strSubCta = "EXEC sp_SubCta @Cta"
            dapSubCta.SelectCommand = New SqlCommand(strSubCta, cnnBDCntSubCta)
            dapSubCta.SelectCommand.Parameters.AddWithValue("@Cta", ParametroStr(strCtaContab))
            dasSubCta = New DataSet
            dapSubCta.Fill(dasSubCta, "CtaSubCta")
            datSubCta = dasSubCta.Tables("CtaSubCta")
            If Not dasSubCta Is Nothing Then
                Try
                    dr1 = dasSubCta.Tables("CtaSubCta").Rows(0)
                    strNomSubCta = dr1.Item("aNom")
                    bolExisteSubCta = True
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show("Error al leer registro: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSubCta.Dispose()
            dasSubCta.Dispose()
            datSubCta.Dispose()
            cnnBDCntSubCta.Close()
            cnnBDCntSubCta.Dispose()
        End Try
    End Sub
    Private Sub Leer_strDes()
        bolExisteDes = False
        Try
            cnnBDCntDes.ConnectionString = modstrcnnBDCnt
            cnnBDCntDes.Open()
            dapDes.SelectCommand = New SqlCommand(strDes, cnnBDCntDes)
            dapDes.SelectCommand.Parameters.AddWithValue("@Cta", ParametroStr(strCtaContab))
            dasDes = New DataSet
            dapDes.Fill(dasDes, "CtaDes")
            datDes = dasDes.Tables("CtaDes")
            If Not dasDes Is Nothing Then
                Try
                    dr1 = dasDes.Tables("CtaDes").Rows(0)
                    strDesc = dr1.Item("aNom")
                    bolExisteDes = True
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show("Error al leer registro: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDes.Dispose()
            dasDes.Dispose()
            datDes.Dispose()
            cnnBDCntDes.Close()
            cnnBDCntDes.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the edit fields into davCdx without touching the database. A new row goes through
    ''' AddNew/EndEdit and later becomes an insert; otherwise the grid's current row is changed and
    ''' becomes an update. Totals are reset to 0 until a calculation pass fills them, and aOrd and
    ''' aNum1 take the combo text, e.g. "005" and "02".
    ''' </summary>
    Private Sub Registra_EnGrid()
        If bolNuevoCdx Then
            Try
                Dim drwNvoCdx As DataRowView = davCdx.AddNew
                With drwNvoCdx
                    .BeginEdit()
                    .Item("aOrd") = cmbOrd.SelectedItem
                    .Item("aReg1") = cmbReg1.SelectedIndex
                    .Item("aCta1") = strCtaContab
                    .Item("aNom1") = txtDes1.Text.TrimEnd
                    .Item("aNum1") = cmbNum1.SelectedItem
                    .Item("aFor1") = txtFor1.Text.Trim
                    .Item("aTot1") = 0
                    .Item("aTot2") = 0
                    .EndEdit()
                End With
            Catch ex As Exception : MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aOrd") = cmbOrd.SelectedItem
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aReg1") = cmbReg1.SelectedIndex
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCta1") = strCtaContab
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aNom1") = txtDes1.Text.TrimEnd
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aNum1") = cmbNum1.SelectedItem
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFor1") = txtFor1.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTot1") = 0
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTot2") = 0
            Catch ex As Exception : MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        Calcula_total()
    End Sub

    ''' <summary>
    ''' Sums aTot1 and aTot2 over all view rows by moving the grid's current row upward from 0, and
    ''' leaves the current row on the last one.
    ''' </summary>
    Private Sub Calcula_total()
        decDebe = 0 : decHaber = 0
        intReg = davCdx.Count.ToString
        grdCdx.CurrentRowIndex = 0
        For intI = 1 To intReg
            decDebe = decDebe + davCdx.Item(grdCdx.CurrentRowIndex).Item("aTot1")
            decHaber = decHaber + davCdx.Item(grdCdx.CurrentRowIndex).Item("aTot2")
            grdCdx.CurrentRowIndex = intI
        Next
        grdCdx.CurrentRowIndex = intReg - 1
    End Sub

    Private Sub Grabar_EdoRes()
        '*************************************************************************
        'Propósito: Grabar registro Estado de Resultados
        'Parámetros:  
        'Retorno: 
        'Fecha: Marzo 02/2004 Respaldos 
        '*************************************************************************

        Try
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            '**************************************************************
            'Genera los insert.-si se borran las 2 líneas siguientes marca error
            Dim cmd As New SqlCommand("Insert CntRes (CntRes_Ord,CntRes_Reg1,CntRes_Cta1,CntRes_Nom1,CntRes_Num1,CntRes_For1,CntRes_Tot1,CntRes_Tot2) " _
                             + "values (@aOrd,@aReg1,@aCta1,@aNom1,@aNum1,@aFor1,@aTot1,@aTot2)")
            ' Parameters are bound by source column, so for each changed row the adapter copies
            ' aOrd, aReg1 and the rest from that row before executing. Sizes follow the column
            ' widths, e.g. 19 characters for a full spaced key.
            cmd.Parameters.Add("@aOrd", SqlDbType.Char, 3, "aOrd")
            cmd.Parameters.Add("@aReg1", SqlDbType.Char, 1, "aReg1")
            cmd.Parameters.Add("@aCta1", SqlDbType.Char, 19, "aCta1")
            cmd.Parameters.Add("@aNom1", SqlDbType.Char, 100, "aNom1")
            cmd.Parameters.Add("@aNum1", SqlDbType.Char, 2, "aNum1")
            cmd.Parameters.Add("@aFor1", SqlDbType.Text, 2000, "aFor1")
            cmd.Parameters.Add("@aTot1", SqlDbType.Decimal, 9, "aTot1")
            cmd.Parameters.Add("@aTot2", SqlDbType.Decimal, 9, "aTot2")
            cmd.Connection = cnnBDCntCdx
            dapCdx.InsertCommand = cmd
            '**************************************************************
            'Genera los update.-si se borran las 2 líneas siguientes marca error
            Dim cmd1 As New SqlCommand("Update CntRes Set CntRes_Ord = @aOrd, CntRes_Reg1 = @aReg1, " _
                            + "CntRes_Cta1 = @aCta1, CntRes_Nom1 = @aNom1, CntRes_Num1 = @aNum1, CntRes_For1 = @aFor1, CntRes_Tot1 = @aTot1, " _
                            + "CntRes_Tot2 = @aTot2 Where CntRes_Con=@aCon")
            ' Updates and deletes find the stored record by aCon, which only rows read from vwRes
            ' carry. That is why the save and delete paths reload through Exhibe_Grid before a new
            ' row can be edited or deleted.
            cmd1.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmd1.Parameters.Add("@aOrd", SqlDbType.Char, 3, "aOrd")
            cmd1.Parameters.Add("@aReg1", SqlDbType.Char, 1, "aReg1")
            cmd1.Parameters.Add("@aCta1", SqlDbType.Char, 19, "aCta1")
            cmd1.Parameters.Add("@aNom1", SqlDbType.Char, 100, "aNom1")
            cmd1.Parameters.Add("@aNum1", SqlDbType.Char, 2, "aNum1")
            cmd1.Parameters.Add("@aFor1", SqlDbType.Text, 2000, "aFor1")
            cmd1.Parameters.Add("@aTot1", SqlDbType.Decimal, 9, "aTot1")
            cmd1.Parameters.Add("@aTot2", SqlDbType.Decimal, 9, "aTot2")
            cmd1.Connection = cnnBDCntCdx
            dapCdx.UpdateCommand = cmd1
            '**************************************************************
            'Genera los delete.-si se borra marca error
            Dim cmd2 As New SqlCommand("Delete CntRes Where CntRes_Con=@aCon")
            cmd2.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmd2.Connection = cnnBDCntCdx
            dapCdx.DeleteCommand = cmd2
            ' Update sends one statement per added, modified or deleted row of the grid table and
            ' accepts the changes it applied. An exception ends the call and is only shown to the
            ' user.
            dapCdx.Update(dasCdx, "TblGrid")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
        cmbOrd.Focus()
    End Sub
    ''' <summary>
    ''' Stores the selected indexes of the four chart combos, as text, in CntPrm_Re1 to CntPrm_Re4
    ''' of parameter record strClaveParametros. PreparaStr quotes each value, so index 7 becomes
    ''' '7', and index 0 becomes '0' rather than NULL since only blank text maps to NULL.
    ''' Actualiza_Datos executes the statement through strDatos.
    ''' </summary>
    Private Sub Grabar_Parametros()
        '*************************************************************************
        'Propósito: Crear y ejecutar el comando de actualización en la BD
        'Parámetros: 
        'Retorno: 
        '*************************************************************************
        Try

            Try
                strPrm = "UPDATE CntPrm SET CntPrm_Re1 = " + PreparaStr(cmbIng.SelectedIndex.ToString) + " ,CntPrm_Re2 = " + PreparaStr(cmbCto.SelectedIndex.ToString) _
                   & " ,CntPrm_Re3 = " & PreparaStr(cmbGto.SelectedIndex.ToString) _
                   & " ,CntPrm_Re4 = " & PreparaStr(cmbRes.SelectedIndex.ToString) _
                   & " WHERE CntPrm_Cve = " & PreparaStr(strClaveParametros)
                dapCnt.UpdateCommand = New SqlCommand(strPrm, cnnBDCnt)

                strDatos = strPrm
                Actualiza_Datos()

                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            dapCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Executes whatever SQL text is in strDatos on a connection it opens and closes itself. Errors
    ''' are shown but not rethrown, so callers cannot tell whether the update happened.
    ''' </summary>
    Private Sub Actualiza_Datos()
        '*************************************************************************
        'Propósito: Ejecutar los comandos strings en la BD
        'Parámetros:  
        'Retorno: 
        'Fecha: Diciembre 01/2004
        '*************************************************************************
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Only subtotal rows (kind 1) are checked, and an empty formula passes. A failing formula
    ''' marks txtFor1 with MsgErr(8) and refuses the save; a passing one clears the mark.
    ''' </summary>
    Private Function ValidaFormula() As Boolean
        '*************************************************************************
        'Propósito: Validar que la fórmula esté integrada por cuentas existetes
        'Parámetros: 
        'Retorno: 
        'Fecha: Marzo 02/2004
        '*************************************************************************
        If cmbReg1.SelectedIndex = 1 Then
            If Len(txtFor1.Text) = 0 Then Return True
            Validar_Cuenta()
            If bolExiste Then ErrorProv.SetError(txtFor1, "") : Return True
            Beep() : ErrorProv.SetError(txtFor1, MsgErr(8)) : Return False
        Else : Return True
        End If
    End Function
    ''' <summary>
    ''' Splits the formula at every + or - and checks each piece by its length: 4 characters against
    ''' sp_Mayor, 9, 14 or 19 against sp_SubCta, anything else fails. For "4100+5100 0001" the scan
    ''' cuts "4100" at the plus and "5100 0001" at the end. The first failure stops the scan with
    ''' bolExiste False, and a leading sign yields an empty piece that fails.
    ''' </summary>
    Private Sub Validar_Cuenta()
        '*************************************************************************
        'Propósito:  Valida que las cuentas sean correctas
        'Parámetros:  
        'Retorno: 
        'Fecha: Oct 21/2005
        'Se cambió para que la fórmula valide hasta subsubsubcuentas y dieciseis 
        'dígitos de acuerdo con el catálogo
        'Fecha:Enero 30/2007 Adecuaciones de subsubsubcuentas
        '*************************************************************************
        bolExiste = True
        strFor1 = txtFor1.Text.Trim
        intL = Len(strFor1.Trim)
        decSum = 0 : intP = 1
        ' Both connections are opened once for all pieces, because Valida_Mayor and Valida_SubCta
        ' use them without opening or closing them.
        cnnBDCntMay.ConnectionString = modstrcnnBDCnt
        cnnBDCntMay.Open()
        cnnBDCntSubCta.ConnectionString = modstrcnnBDCnt
        cnnBDCntSubCta.Open()
        For intJ = 1 To intL
            ' At the last character the piece includes that character; at a sign the piece ends
            ' just before the sign, and intP moves past it.
            If Mid(strFor1.Trim, intJ, 1) = "+" Or Mid(strFor1.Trim, intJ, 1) = "-" Or intJ = intL Then
                If intJ = intL Then
                    strCtaX = Mid(strFor1.Trim, intP, intJ - intP + 1).Trim
                Else
                    strCtaX = Mid(strFor1.Trim, intP, intJ - intP).Trim
                End If
                intP = intJ + 1

                Select Case Len(strCtaX)
                    Case 4
                        Valida_Mayor()
                        If Not bolExiste Then Exit For
                    Case 9, 14, 19 '"0000 0000 0000 0000"
                        Valida_SubCta()
                        If Not bolExiste Then Exit For

                    Case Else : bolExiste = False : Exit For
                End Select
            End If
        Next
        cnnBDCntMay.Close()
        cnnBDCntMay.Dispose()
        cnnBDCntSubCta.Close()
        cnnBDCntSubCta.Dispose()
    End Sub
    ''' <summary>
    ''' Same lookup as Leer_Mayor but for strCtaX on the already open cnnBDCntMay. It reports
    ''' through bolExiste, which is False when no row comes back.
    ''' </summary>
    Private Sub Valida_Mayor()
        '*************************************************************************
        'Propósito:Lee el mayor para verificar si existe en el catálogo 
        'Parámetros:  
        'Retorno: 
        'Fecha: Marzo 02/2004  Respaldos Febrero 06/06
        '*************************************************************************
        bolExiste = False
        Try
            strMay = "EXEC sp_Mayor @Cta"
            dapMay.SelectCommand = New SqlCommand(strMay, cnnBDCntMay)
            dapMay.SelectCommand.Parameters.AddWithValue("@Cta", ParametroStr(strCtaX))
            dasMay = New DataSet
            dapMay.Fill(dasMay, "CtaMay")
            datMay = dasMay.Tables("CtaMay")
            If Not dasMay Is Nothing Then
                Try
                    dr1 = dasMay.Tables("CtaMay").Rows(0)
                    strNomMay = dr1.Item("aNom")
                    bolExiste = True
                Catch ex As Exception : bolExiste = False
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show("Error al leer registro: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMay.Dispose() : dasMay.Dispose() : datMay.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as Leer_SubCta but for strCtaX on the already open cnnBDCntSubCta, reporting
    ''' through bolExiste.
    ''' </summary>
    Private Sub Valida_SubCta()
        '*************************************************************************
        'Propósito:Lee la Sub-Cuenta para verificar si existe en el catálogo 
        'Parámetros:  
        'Retorno: 
        'Fecha: Marzo 02/2004  Respaldos Febrero 05/06
        '*************************************************************************
        bolExiste = False
        Try
            strSubCta = "EXEC sp_SubCta @Cta"
            dapSubCta.SelectCommand = New SqlCommand(strSubCta, cnnBDCntSubCta)
            dapSubCta.SelectCommand.Parameters.AddWithValue("@Cta", ParametroStr(strCtaX))
            dasSubCta = New DataSet
            dapSubCta.Fill(dasSubCta, "CtaSubCta")
            datSubCta = dasSubCta.Tables("CtaSubCta")
            If Not dasSubCta Is Nothing Then
                Try
                    dr1 = dasSubCta.Tables("CtaSubCta").Rows(0)
                    strNomSubCta = dr1.Item("aNom")
                    bolExiste = True
                Catch ex As Exception : bolExiste = False
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show("Error al leer registro: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSubCta.Dispose() : dasSubCta.Dispose() : datSubCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Turns a value into a SQL literal for statements built as text. Blank becomes the word NULL;
    ''' otherwise single quotes are doubled and the trimmed result is wrapped in quotes, so A'B
    ''' becomes 'A''B'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        '*************************************************************************
        'Propósito: Preparar una cadena para que pueda se colocada en un    comando.
        'Parámetros:  strNom: String con el dato a preparar
        'Retorno: 
        'Fecha: Febrero 13/2004
        '*************************************************************************
        Dim strAux As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strAux = Replace(strValor, "'", "''")
            Return "'" & strAux.Trim & "'"
        End If
    End Function
    Private Function ParametroStr(ByVal strValor As String) As Object
        'Valor para un parámetro de comando con el mismo criterio que PreparaStr
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function
    Private Sub Msg_Error()
        '*************************************************************************
        'Propósito: Cargar array con los mensajes de error 
        'Parámetros: MsgErr: array con los mensajes de error
        'Retorno: 
        'Fecha: Febrero 04/2004
        '*************************************************************************
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
        MsgErr(8) = "Error en la fórmula"
        MsgErr(9) = "Está al máximo de registros"
    End Sub

    ''' <summary>
    ''' Reloads the statement rows into dasCdxRes and runs both calculation passes synchronously,
    ''' month first and accumulated second, so every row ends with both totals computed. The view is
    ''' rebuilt afterwards over the same table.
    ''' </summary>
    Private Sub Exhibe_Res()
        '*************************************************************************
        'Propósito: Cargar los datos en el grid de acuerdo con el patrón
        'Parámetros: 
        'Retorno: 
        'Fecha: Diciembre 28/04
        '*************************************************************************
        Try
            dasCdxRes.Clear()
            cnnBDCntCdxRes.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxRes.Open()
            strCdxRes = "SELECT * FROM vwRes ORDER BY aOrd"
            dapCdxRes.SelectCommand = New SqlCommand(strCdxRes, cnnBDCntCdxRes)
            dapCdxRes.Fill(dasCdxRes, "tblCdxRes")
            davCdxRes = New DataView
            davCdxRes = dasCdxRes.Tables("tblCdxRes").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxRes.Dispose()
            cnnBDCntCdxRes.Close()
            cnnBDCntCdxRes.Dispose()
        End Try
        '****************************************************************
        'Calcular  los subtotales y totales
        intPer = 1 : Calcular_DecTot()
        intPer = 2 : Calcular_DecTot()
        davCdxRes = New DataView
        davCdxRes = dasCdxRes.Tables("tblCdxRes").DefaultView
    End Sub
    ''' <summary>
    ''' Only reloads dasCdxRes; the calculation is left to Bw1_DoWork, which the print button starts
    ''' right after this.
    ''' </summary>
    Private Sub Exhibe_GridRes()
        '*************************************************************************
        'Propósito: Cargar los datos en el grid de acuerdo con el patrón
        'Parámetros: 
        'Retorno: 
        'Fecha: Marzo 02/2004  Actualización:: Enero 12/2006
        '*************************************************************************
        Try
            dasCdxRes.Clear()
            cnnBDCntCdxRes.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxRes.Open()
            strCdxRes = "SELECT * FROM vwRes ORDER BY aOrd"
            dapCdxRes.SelectCommand = New SqlCommand(strCdxRes, cnnBDCntCdxRes)
            dapCdxRes.Fill(dasCdxRes, "tblCdxRes")
            davCdxRes = New DataView
            davCdxRes = dasCdxRes.Tables("tblCdxRes").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxRes.Dispose()
            cnnBDCntCdxRes.Close()
            cnnBDCntCdxRes.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs one pass over every reloaded row for the period already set in intPer, holding the sum
    ''' connection open for the whole pass. PBar1 advances one step per row, on the UI thread,
    ''' unlike Bw1_DoWork, which does the same work in the background.
    ''' </summary>
    Private Sub Calcular_DecTot()
        '*************************************************************************
        'Propósito: Calcular los totales 
        'Parámetros:
        'Retorno: 
        'Fecha: Marzo 02/2004  
        '*************************************************************************
        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()
        cnnBDCntSum2.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum2.Open()
        intmax = davCdxRes.Count
        Parametros_ProgressBar()
        For intI = 0 To davCdxRes.Count - 1
            PBar1.PerformStep()
            Calcular_Saldos()
        Next
        cnnBDCntTot.Close() : cnnBDCntTot.Dispose()
        cnnBDCntSum2.Close() : cnnBDCntSum2.Dispose()
        PBar1.Visible = False
    End Sub
    ''' <summary>
    ''' Computes row intI of dasCdxRes for period intPer and stores the amount through
    ''' Asignar_decSum. Missing columns fall back to an account row with key "0000", subtotal number
    ''' "00" and formula "0". Subtotal, total and factor rows also store into decSubTot by their
    ''' aNum1 number (00 to 99). That array is read only by later rows in aOrd order and is not
    ''' cleared between passes or runs.
    ''' </summary>
    Private Sub Calcular_Saldos()
        '*************************************************************************
        'Propósito: Calcula el subtotal y total 
        'Parámetros:
        'Retorno: 
        'Fecha: Marzo 02/2004  Actualización: Diciembre 01/2004
        'Actualización: Agosto 16/2005 correcciones
        '*************************************************************************
        Try
            dr1 = dasCdxRes.Tables("tblCdxRes").Rows(intI)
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
                strFor1 = dr1.Item("aFor1")
            Catch ex As Exception
                strFor1 = "0"
            End Try

            Select Case Val(strReg1)
                Case 0          'CuentaContable
                    '**********************************************
                    'Actualización: Subcuentas a partir de abril/04
                    Select Case Val(Mid(strCta1, 1, 1))
                        ' The key's first digit sets the sign intM: keys starting with 2, 3 or 4
                        ' yield credits minus debits, keys starting with 1 or 5 yield debits minus
                        ' credits. A key starting with any other digit gets no amount written.
                        Case 2, 3, 4 : intM = -1
                            strCtaX = strCta1.Trim
                            intLen = Len(strCtaX)
                            Calcular_SaldosCuenta()
                            decSum = decTot
                            Asignar_decSum()
                        Case 1, 5 : intM = 1
                            strCtaX = strCta1.Trim
                            intLen = Len(strCtaX)
                            Calcular_SaldosCuenta()
                            decSum = decTot
                            Asignar_decSum()
                    End Select
                    '**********************************************
                Case 1          'SubTotal
                    ' Reads a formula of account keys joined by + and -, e.g. "4100-5100 0001".
                    ' strSigS holds the sign found at each cut and strSigA the sign in front of
                    ' the piece being added, so "4100" is added and "5100 0001" subtracted. Each
                    ' piece's own first digit sets intM as for an account row; any other digit
                    ' leaves intM at its previous value.
                    strFor1 = dr1.Item("aFor1")
                    intL = Len(strFor1.Trim)
                    decSum = 0 : intP = 1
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
                            intLen = Len(strCtaX) : intP = intJ + 1
                            Select Case Mid(strCtaX, 1, 1)
                                Case 2, 3, 4 : intM = -1
                                Case 1, 5 : intM = 1
                            End Select

                            Calcular_SaldosCuenta()
                            If strSigA = "-" Then
                                decSum = decSum - decTot
                            Else : decSum = decSum + decTot
                            End If
                            ' The running sum is written to the row and to the subtotal slot after
                            ' every piece, so both hold the full subtotal once the last piece is
                            ' added.
                            Asignar_decSum()
                            decSubTot(Val(strNum1)) = decSum
                        End If
                    Next
                ' The formula lists two-digit subtotal numbers separated by one sign character, so
                ' each entry takes three characters. For "01+02-03" (8 characters) intL is (8 + 1)
                ' / 3 = 3, numbers are read at positions 1, 4 and 7 and signs at 3 and 6, giving
                ' slot 1 + slot 2 - slot 3. The result is also stored in the row's own subtotal
                ' slot.
                Case 2          'Total
                    strFor1 = dr1.Item("aFor1")
                    intL = (Len(strFor1.Trim) + 1) / 3
                    decSum = 0
                    For intJ = 1 To intL
                        strNumX = Mid(strFor1, (3 * (intJ - 1)) + 1, 2)
                        If intJ = 1 Then
                            strSig = "+"
                        Else
                            strSig = Mid(strFor1, (3 * (intJ - 1)), 1)
                        End If
                        If strSig = "-" Then
                            decSum = decSum - decSubTot(Val(strNumX))
                        Else : decSum = decSum + decSubTot(Val(strNumX))
                        End If
                    Next
                    Asignar_decSum()
                    decSubTot(Val(strNum1)) = decSum
                ' Blank rows are emptied in the calculation copy only, and no amount is written
                ' for them.
                Case 3              'Espacio
                    dr1.Item("aReg1") = "3"
                    dr1.Item("aCta1") = ""
                    dr1.Item("aNom1") = ""
                    dr1.Item("aNum1") = ""
                    dr1.Item("aFor1") = ""
                ' The formula has the form factor*number: the digits before * divided by 10000
                ' multiply one stored subtotal. For "2500*03" the factor is 0.25, so the row gets
                ' a quarter of slot 3. Without a * the amount is 0, and a non-numeric factor also
                ' gives 0.
                Case 4              'Mayorización
                    strFor1 = dr1.Item("aFor1").trim
                    decSum = 0 : decFac = 0
                    intPos = InStr(strFor1, "*")
                    If intPos <> 0 Then
                        Try : decFac = CDec(Mid(strFor1, 1, intPos - 1)) / 10000
                        Catch ex As Exception : decFac = 0
                        End Try
                        Try
                            strNumX = Mid(strFor1, intPos + 1)
                        Catch ex As Exception : strNumX = "0"
                        End Try
                        decSum = decFac * decSubTot(Val(strNumX))
                    End If
                    Asignar_decSum()
                    decSubTot(Val(strNum1)) = decSum
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    Private Sub Calcular_SaldosCuenta()
        Select Case Len(strCtaX)
            ' Only key lengths 4, 9, 14 and 19 match the "0000 0000 0000 0000" layout. For any
            ' other length no query runs and decTot is 0.
            Case 4, 9, 14, 19 '"0000 0000 0000 0000"
                ' intLen, set by the caller to the key length, is the prefix length the queries
                ' compare. A 4-character major key therefore sums every account that begins with
                ' it.
                Select Case intPer
                    Case 1 : Calcular_SaldosMes()
                    Case 2 : Calcular_SaldosAcum()
                End Select
            Case Else : decTot = 0
        End Select
    End Sub
    ''' <summary>
    ''' Writes decSum into the row's monthly column aTot1 on pass 1, or its accumulated column aTot2
    ''' on pass 2.
    ''' </summary>
    Private Sub Asignar_decSum()
        Select Case intPer
            Case 1 : dr1.Item("aTot1") = decSum
            Case 2 : dr1.Item("aTot2") = decSum
        End Select
    End Sub
    ''' <summary>
    ''' Sums debits and credits separately in vwDiaGrl over postings whose account starts with
    ''' strCtaX, in the operating month, excluding entries whose aCve begins with PA. intLen goes
    ''' into the text as the prefix length, while the key and month are parameters. decTot = intM ×
    ''' (debits − credits); debits 1000 and credits 3000 with intM −1 give 2000.
    ''' </summary>
    Private Sub Calcular_SaldosMes()
        '*************************************************************************
        'Propósito: Calcular los saldos del mes
        'Parámetros:
        'Retorno:   
        'Fecha: Marzo 02/2004 Respaldos febrero 06/06
        '*************************************************************************
        strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " _
                  & intLen & ") = @Cta" _
                  & " AND aMes = @Mes" _
                  & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        cmdSum2.Parameters.AddWithValue("@Cta", ParametroStr(strCtaX))
        cmdSum2.Parameters.AddWithValue("@Mes", ParametroStr(modMesOpe))
        ' SUM over no rows returns DBNull, which cannot convert to Decimal; the
        ' InvalidCastException is caught and the sum taken as 0.
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch ex As InvalidCastException : decSum2 = 0
        End Try
        decDeb = decSum2

        strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " _
                  & intLen & ") = @Cta" _
                  & " AND aMes = @Mes" _
                  & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        cmdSum2.Parameters.AddWithValue("@Cta", ParametroStr(strCtaX))
        cmdSum2.Parameters.AddWithValue("@Mes", ParametroStr(modMesOpe))
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch ex As InvalidCastException : decSum2 = 0
        End Try
        decHab = decSum2
        decTot = intM * (decDeb - decHab)
    End Sub
    Private Sub Calcular_SaldosAcum()
        '*************************************************************************
        'Propósito: Calcular los saldos acumulados 
        'Parámetros:
        'Retorno:   
        'Fecha: Marzo 02/2004 Respaldos febrero 06/06
        '*************************************************************************
        strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " _
                  & intLen & ") = @Cta" _
                  & " AND aMes <= @Mes" _
                  & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        cmdSum2.Parameters.AddWithValue("@Cta", ParametroStr(strCtaX))
        cmdSum2.Parameters.AddWithValue("@Mes", ParametroStr(modMesOpe))
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch ex As InvalidCastException : decSum2 = 0
        End Try
        decDeb = decSum2

        strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " _
                  & intLen & ") = @Cta" _
                  & " AND aMes <= @Mes" _
                  & " AND LEFT(aCve,2) <> " & PreparaStr("PA")
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        cmdSum2.Parameters.AddWithValue("@Cta", ParametroStr(strCtaX))
        cmdSum2.Parameters.AddWithValue("@Mes", ParametroStr(modMesOpe))
        Try
            decSum2 = cmdSum2.ExecuteScalar
        Catch ex As InvalidCastException : decSum2 = 0
        End Try
        decHab = decSum2
        decTot = intM * (decDeb - decHab)
    End Sub
    Private Sub Leer_NatCta()
        '*************************************************************************
        'Propósito: Leer la naturaleza de las cuentas por mayor 
        'Parámetros:
        'Retorno:   
        'Fecha: Marzo 02/2004
        '*************************************************************************
        Try
            cmdNatCta = New SqlCommand(strNatCta, cnnBDCntNatCta)
            strNat = cmdNatCta.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNatCta.Dispose()
        End Try
    End Sub
    Private Sub Busca_Tot()
        '*************************************************************************
        'Propósito: Buscar totales para la cuenta de mayor indicada 
        'Parámetros:
        'Retorno:   
        'Fecha: Marzo 02/2004
        '*************************************************************************
        Try
            dasTot.Clear()
            dapTot.SelectCommand = New SqlCommand(strTot, cnnBDCntTot)
            dapTot.Fill(dasTot, "tblTot")
            dr2 = dasTot.Tables("tblTot").Rows(0)
            strCta = dr2.Item("aCta")
            strNom = dr2.Item("aNom")
            decTot = dr2.Item("aTot")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapTot.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Item n of each order combo is n in three digits (000 to 999), and item n of cmbNum1 is n in
    ''' two digits (00 to 99). SelectedIndex and the stored number are therefore interchangeable
    ''' throughout the form.
    ''' </summary>
    Private Sub Cargar_Combos()
        '*********************************************
        'Rutina para llenar los combos del formulario
        '*********************************************
        'Llena orden
        For intI = 0 To 999
            strI = Format(intI, "000")
            cmbOrd.Items.Add(strI)
            cmbIng.Items.Add(strI)
            cmbCto.Items.Add(strI)
            cmbGto.Items.Add(strI)
            cmbRes.Items.Add(strI)
        Next
        'Llena número de subtotales
        For intI = 0 To 99
            strI = Format(intI, "00")
            cmbNum1.Items.Add(strI)
        Next
    End Sub

    ''' <summary>
    ''' Reads parameter record strClaveParametros and selects the four chart combos from ordinal
    ''' positions 38 to 41. The stored text is turned into an index with Val, and a null, non-text
    ''' or out-of-range value falls back to 0. With no matching record the combos keep their current
    ''' selection.
    ''' </summary>
    Private Sub Leer_Parametros()
        '*************************************************************************
        'Propósito: Crear y ejecutar el comando de actualización en la BD
        'Parámetros: 
        'Retorno: 
        'Fecha:   Octubre 04/03 RESPALDO
        '*************************************************************************

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveParametros)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows AndAlso darCnt.Read() Then
                Try : cmbIng.SelectedIndex = Val(darCnt.GetString(38).Trim)
                Catch ex As Exception : cmbIng.SelectedIndex = 0
                End Try
                Try : cmbCto.SelectedIndex = Val(darCnt.GetString(39).Trim)
                Catch ex As Exception : cmbCto.SelectedIndex = 0
                End Try
                Try : cmbGto.SelectedIndex = Val(darCnt.GetString(40).Trim)
                Catch ex As Exception : cmbGto.SelectedIndex = 0
                End Try
                Try : cmbRes.SelectedIndex = Val(darCnt.GetString(41).Trim)
                Catch ex As Exception : cmbRes.SelectedIndex = 0
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the four chart figures. It loads the chart rows, computes both periods over the
    ''' statement rows, and takes the amounts of the rows whose order numbers are chosen in cmbIng,
    ''' cmbCto, cmbGto and cmbRes. Each index is padded to three digits to match aOrd, so 7 becomes
    ''' "007".
    ''' </summary>
    Private Sub Crear_Resultados()
        '******************************************************
        'Rutina para crear los resultados de Estado de Resultados
        '******************************************************
        'Carga anuales
        Carga_Resultados()
        Exhibe_Res()
        strOrd = cmbIng.SelectedIndex.ToString.Trim
        strOrd = StrDup(3 - Len(strOrd), "0") + strOrd
        Buscar_StrOrd()
        decIng = decImp
        strOrd = cmbCto.SelectedIndex.ToString.Trim
        strOrd = StrDup(3 - Len(strOrd), "0") + strOrd
        Buscar_StrOrd()
        decCto = decImp
        strOrd = cmbGto.SelectedIndex.ToString.Trim
        strOrd = StrDup(3 - Len(strOrd), "0") + strOrd
        Buscar_StrOrd()
        decGto = decImp
        strOrd = cmbRes.SelectedIndex.ToString.Trim
        strOrd = StrDup(3 - Len(strOrd), "0") + strOrd
        Buscar_StrOrd()
        decRes = decImp
        '****************************************************
        'Asigna los saldos de la tabla

        For intI = 0 To davCdxTot.Count - 1
            Try
                dr1 = dasCdxTot.Tables("tblTotGre").Rows(intI)
                ' The four amounts go into the first four chart rows by position; any further rows
                ' keep their loaded values.
                Select Case intI
                    Case 0 : dr1.Item("aTot") = decIng
                    Case 1 : dr1.Item("aTot") = decCto
                    Case 2 : dr1.Item("aTot") = decGto
                    Case 3 : dr1.Item("aTot") = decRes
                End Select
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
        davCdxTot = New DataView
        davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
    End Sub
    ''' <summary>
    ''' Reloads vwGre into dasCdxTot; Crear_Resultados uses only the rows and their order.
    ''' </summary>
    Private Sub Carga_Resultados()
        '*************************************************************************
        'Propósito: Cargar los datos que se van a analizar
        'Parámetros: Tabla para grid
        'Retorno: 
        'Fecha:  Octubre 04/03  Modificado: 07/Ene/06
        '*************************************************************************
        Try
            dasCdxTot.Clear()
            cnnBDCntCdxTot.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxTot.Open()
            strCdxTot = "SELECT * FROM vwGre"
            dapCdxTot.SelectCommand = New SqlCommand(strCdxTot, cnnBDCntCdxTot)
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
    End Sub
    ''' <summary>
    ''' Takes the first row whose aOrd equals strOrd and returns its amount through decImp: the
    ''' monthly total when chkMes is checked, the accumulated one otherwise. When no row matches,
    ''' decImp is 0.
    ''' </summary>
    Private Sub Buscar_StrOrd()
        '**********************************************************************
        'Buscar totales de acuerdo con el orden que se está procesando
        '**********************************************************************
        decImp = 0
        For intI = 0 To davCdxRes.Count - 1
            Try
                dr1 = dasCdxRes.Tables("tblCdxRes").Rows(intI)
                If dr1.Item("aOrd") = strOrd Then

                    If chkMes.Checked Then
                        decImp = dr1.Item("aTot1") : Exit For
                    Else : decImp = dr1.Item("aTot2") : Exit For
                    End If
                End If
            Catch ex As Exception : MessageBox.Show(ex.Message.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Case 1 asks the delete question and leaves the answer in respuesta; case 2 only warns.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        '*************************************************************************
        'Propósito: Mensajes al usuario
        'Parámetros: 
        'Retorno: 
        'Fecha: Mayo 27/2005
        '*************************************************************************
        Select Case intMensaje
            Case 1 : respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2 : MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Runs the two calculation passes on the worker thread over the rows Exhibe_GridRes loaded,
    ''' reporting each row index as the progress value. Cancellation is checked before each row, so
    ''' a pending cancel takes effect after the current row's queries. The connections opened here
    ''' stay open and are closed by Bw1_RunWorkerCompleted in every outcome.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        '*************************************************************************
        'Propósito: Calcular los totales 
        'Parámetros:
        'Retorno: 
        'Fecha: Marzo 02/2004  RESPALDO
        '*************************************************************************
        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()
        cnnBDCntNatCta.ConnectionString = modstrcnnBDCnt
        cnnBDCntNatCta.Open()
        cnnBDCntSum2.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum2.Open()

        intPer = 1
        For intI = 0 To davCdxRes.Count - 1
            If Bw1.CancellationPending Then e.Cancel = True : Exit For
            Bw1.ReportProgress(intI)
            Calcular_Saldos()
        Next
        intPer = 2
        For intI = 0 To davCdxRes.Count - 1
            If Bw1.CancellationPending Then e.Cancel = True : Exit For
            Bw1.ReportProgress(intI)
            Calcular_Saldos()
        Next
    End Sub
    ''' <summary>
    ''' ProgressPercentage carries the row index rather than a percentage, which the bar accepts
    ''' because its maximum was set to the row count.
    ''' </summary>
    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PBar1.Value = e.ProgressPercentage
    End Sub
    ''' <summary>
    ''' Closes the connections DoWork opened, in each of the three outcomes. Only a completed run
    ''' shows the report of davCdxRes and records it through Registra_seguridad; a cancel also
    ''' re-enables buttons 2 and 6.
    ''' </summary>
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            tbaPrincipal.Buttons(2).Enabled = True : tbaPrincipal.Buttons(6).Enabled = True
            cnnBDCntTot.Close() : cnnBDCntTot.Dispose()
            cnnBDCntNatCta.Close() : cnnBDCntNatCta.Dispose()
            cnnBDCntSum2.Close() : cnnBDCntSum2.Dispose()
            Beep() : MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf e.Error IsNot Nothing Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            cnnBDCntTot.Close() : cnnBDCntTot.Dispose()
            cnnBDCntNatCta.Close() : cnnBDCntNatCta.Dispose()
            cnnBDCntSum2.Close() : cnnBDCntSum2.Dispose()
            Beep() : MessageBox.Show("Ocurrió un error...", "Status...")
        Else
            modDataView = davCdxRes
            frmImpCatalogo.ShowDialog()
            strTipo = "R"
            strActividad = "Reporte: Estado de Resultados. Personalizado. "
            Registra_seguridad()
            cnnBDCntTot.Close() : cnnBDCntTot.Dispose()
            cnnBDCntNatCta.Close() : cnnBDCntNatCta.Dispose()
            cnnBDCntSum2.Close() : cnnBDCntSum2.Dispose()
            btnCancelar.Visible = False
            PBar1.Visible = False

            Beep()

        End If
        PBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Only requests cancellation; Bw1_DoWork notices it before its next row.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Bw1.CancelAsync()
    End Sub

    Private Sub Parametros_ProgressBar()
        'Parámetros del ProgressBar
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intmax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Keeps the chart button's tooltip in step with chkMes, which also chooses between aTot1 and
    ''' aTot2 in Buscar_StrOrd.
    ''' </summary>
    Private Sub Verifica_Mes()
        '***********************************************************************
        'Propose: Determinar si el balance es mensual o anual
        '*********************************************************************** 
        Select Case chkMes.Checked
            Case False
                tbaPrincipal.Buttons(14).ToolTipText = "Gráfica Anual"
            Case True
                tbaPrincipal.Buttons(14).ToolTipText = "Gráfica Mensual"
        End Select
    End Sub

    Private Sub chkMes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMes.CheckedChanged
        Verifica_Mes()
    End Sub

    ''' <summary>
    ''' Keeps the print button's tooltip in step with chkRep, which chooses between the computed
    ''' statement and the formula list.
    ''' </summary>
    Private Sub Verificar_Reporte()
        '***********************************************************************
        'Propose: Determinar si el balance es si se imprimen formulas
        '*********************************************************************** 
        Select Case chkRep.Checked
            Case False
                tbaPrincipal.Buttons(12).ToolTipText = "Imprimir Reporte"
            Case True
                tbaPrincipal.Buttons(12).ToolTipText = "Imprimir Fórmulas"
        End Select
    End Sub

    Private Sub chkRep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRep.CheckedChanged
        Verificar_Reporte()
    End Sub
End Class
End Namespace
