' Edits the line definitions of a custom accounting report and prints it, either as stored
' formulas or with balances computed from the general journal view vwDiaGrl. A three-digit code
' loads the report's rows from vwRep into grdCdx, and the editors above the grid build one line at
' a time: account, subtotal, total, blank or percentage. Saving changes the row in the DataSet and
' then pushes it to CntRep through the data adapter. Printing balances runs a BackgroundWorker
' that walks a separate copy of the rows twice in aOrd order, first for the month and then year to
' date. Numbered results are kept in decSubTot for later rows.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms

Namespace TeldeLio
''' <summary>
''' Routines share data through the form-level fields below rather than through parameters. A caller
''' sets strCdx, strCtaX, strDes or strSubCta and then calls the routine, which leaves its answer in
''' fields such as bolExiste, strDesc, decTot or decSum. The background worker reads and writes
''' several of these fields too, so the order of calls matters.
''' </summary>
Public Class frmCnt_CrearRepPer
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    '***** Instanciar al DLL
    Dim cnnBDCnt As New SqlConnection
    ''' <summary>
    ''' Each routine that uses one of these connections sets ConnectionString just before Open and
    ''' closes and disposes it in Finally, so the same field object is opened again on every call.
    ''' </summary>
    Dim cnnBDCntDes As New SqlConnection
    ''' <summary>
    ''' Bw1_DoWork holds this connection open for both calculation passes, and every balance query
    ''' in Calcular_SaldosMes and Calcular_SaldosAcum runs on it.
    ''' </summary>
    Dim cnnBDCntSum2 As New SqlConnection
    Dim cnnBDCntCdx5 As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntRep As New SqlConnection
    Dim cnnBDCntCdxRes As New SqlConnection
    Dim cnnBDCntTot As New SqlConnection
    Dim cnnBDCntMay As New SqlConnection
    Dim cnnBDCntSubCta As New SqlConnection
    Dim cnnBDCntRub As New SqlConnection

    '***** Instanciar para DataAdapters
    Dim dapCdx As New SqlDataAdapter
    Dim cmdCdx As New SqlCommand
    ''' <summary>
    ''' The tblGrid table holds the rows of the report being edited, and davCdx is its default view
    ''' bound to grdCdx. The pending row states in this table decide whether Grabar_RepPerCdx sends
    ''' an INSERT, an UPDATE or a DELETE.
    ''' </summary>
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    ''' <summary>
    ''' This is the SELECT that Exhibe_Grid runs, so every caller assigns it first.
    ''' </summary>
    Dim strCdx As String

    '***** Instanciar para datareader
    Dim dapRep As New SqlDataAdapter
    Dim cmdRep As New SqlCommand
    Dim dasRep As New DataSet
    Dim davRep As New DataView
    Dim datRep As New DataTable
    Dim darRep As SqlDataReader
    Dim strRep As String

    '***** Instanciar rubros
    Dim cmdRub As New SqlCommand
    Dim dasRub As New DataSet
    Dim davRub As New DataView
    Dim datRub As New DataTable
    Dim strRub As String

    '***** Instanciar para DataAdapter Con del depto
    Dim dapCdxRes As New SqlDataAdapter
    Dim cmdCdxRes As New SqlCommand
    ''' <summary>
    ''' This is a separate copy of the report rows used only for printing. The worker writes totals
    ''' into it, and the grid's DataSet is never touched.
    ''' </summary>
    Dim dasCdxRes As New DataSet
    Dim davCdxRes As New DataView
    Dim datCdxRes As New DataTable
    Dim strCdxRes As String

    '***** Instanciar para mayor
    Dim dapMay As New SqlDataAdapter
    Dim cmdMay As New SqlCommand
    Dim dasMay As New DataSet
    Dim davMay As New DataView
    Dim datMay As New DataTable
    Dim strMay As String

    '***** Instanciar para SubCta
    Dim dapSubCta As New SqlDataAdapter
    Dim cmdSubCta As New SqlCommand
    Dim dasSubCta As New DataSet
    Dim davSubCta As New DataView
    Dim datSubCta As New DataTable
    Dim strSubCta As String

    '***** Instanciar para descripcion
    Dim dapDes As New SqlDataAdapter
    Dim cmdDes As New SqlCommand
    Dim dasDes As New DataSet
    Dim davDes As New DataView
    Dim datDes As New DataTable
    Dim strDes As String

    '***** Instanciar para Con del depto
    Dim dapTot As New SqlDataAdapter
    Dim dasTot As New DataSet
    Dim cmdTot As New SqlCommand
    Dim strTot As String
    Dim davTot As New DataView
    Dim datTot As New DataTable
    Dim strSum2 As String


    '***** Para Guardar en el Log. de Actividades
    Dim cmdSum2 As New SqlCommand
    Dim strDatos As String

    '***** Instanciar para Actualizar Estado de Base de datos
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' One print form instance serves both print modes. Each path sets modRep, modFecImp, modFecSta
    ''' and modDataView just before calling ShowDialog.
    ''' </summary>
    Dim frmImpCatalogo As New frmCnt_ImpReportes

    '***** Obtener parámetro de contabilidad
    Dim strClaveParametros As String

    '***** Locales
    Dim intMensaje As Integer
    Dim intI As Integer
    Dim respuesta As Object
    ''' <summary>
    ''' The array has slots 0 to 10, and Msg_Error fills slots 0 to 9.
    ''' </summary>
    Dim MsgErr(10) As String
    '*****
    Dim bolNuevoCdx As Boolean
    Dim intReg As Integer
    Dim strCtaContab As String
    '*****
    Dim bolExisteMay As Boolean
    Dim bolExisteSubCta As Boolean
    '*****
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    '*****
    Dim strI As String, intP, intK As Integer
    Dim decTot As Decimal
    Dim decRes As Decimal
    Dim intJ As Integer
    ''' <summary>
    ''' Sign factor for a balance. It is -1 for accounts whose first digit is 2, 3 or 4, and 1 for
    ''' accounts starting with 1 or 5. The balance routines multiply debit minus credit by it.
    ''' </summary>
    Dim intM As Integer
    Dim intL As Integer
    Dim intPos As Integer
    '*****
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strCta1, strNom1, strTot1 As String
    Dim strCta2, strNom2, strTot2 As String
    Dim strCta, strNom As String
    Dim strCtaX As String
    Dim strNumX As String
    Dim strReg1, strReg2 As String
    Dim strNum1, strNum2 As String
    Dim strFor1, strFor2 As String
    Dim strCtaMay, strNomMay, strNomSubCta As String
    '*****
    Dim strDesc As String
    Dim strSig As String
    Dim strSigA As String
    Dim strSigS As String
    ''' <summary>
    ''' Holds the results of subtotal, total and percentage rows, indexed by the row's two-digit
    ''' aNum1 (00 to 99). Later rows in the same pass read these values back. The array is never
    ''' cleared, so values carry over between passes and between print runs.
    ''' </summary>
    Dim decSubTot(100) As Decimal
    Dim decRub(3) As Decimal
    Dim decRubro As Decimal
    Dim decSum As Decimal
    Dim decFac As Decimal
    '*****
    Dim decSum2 As Decimal
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim intSubTot As Integer = 0
    '*****
    Dim intCRI As Integer
    Dim intMax As Integer
    Dim intLen As Integer
    Dim intCurRowIdx As Integer
    Dim bolRegGrd As Boolean
    Dim bolExiste As Boolean
    Dim bolError As Boolean
    '*****
    Dim bolExisteRep As Boolean
    Dim bolExisteDes As Boolean
    ''' <summary>
    ''' Set to 1 while the worker computes monthly balances into aTot1, and to 2 for year-to-date
    ''' balances into aTot2.
    ''' </summary>
    Dim intPer As Integer
    Dim intAnt As Integer
    Dim strTemporal As String
    Dim intMaxOpc As Integer = 1
    ''' <summary>
    ''' Slot 1 holds the menu item gated by permission position 51. Slot 0 is never filled.
    ''' </summary>
    Dim ctrlMenu(1) As MenuItem
    Dim intAut As Integer
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Order matters here. The combos must be filled before Proceso_inicializar sets their
    ''' SelectedIndex to 0. Carga_controles must also fill ctrlMenu before Autoriza_Opciones reads
    ''' it.
    ''' </summary>
    Private Sub frmCnt_CrearRepPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modCtaContab = ""
        strClaveParametros = "0001"     '***** Obtener parámetro de contabilidad
        Msg_Error()
        Cargar_Combos()
        Proceso_inicializar()
        ' Loading the rows for aRep '00' gives davCdx its columns before any report is chosen.
        ' Fill creates the schema even when the query returns no rows.
        strCdx = "SELECT * FROM vwRep WHERE aRep = " & (PreparaStr("00")) & ""
        Exhibe_Grid()
        lblNomMes.Text = modNomMes
        ' Pads the month to two digits, so '3' becomes '03'. StrDup with a count of 0 adds nothing
        ' when the month already has two digits.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & (modMesOpe.Trim)
        ' Nothing can be edited or printed until a valid report code is entered in txtRep.
        Activar_Botones(False)
        Activar_Reporte(False)

        Carga_controles()       '***** Cargar variables para posterior activar/desactivar opciones
        Autoriza_Opciones()     '***** Autoriza o desautoriza opciones
        Verificar_Reporte()     '***** Verificar si tiene valor
        txtRep.Focus()
    End Sub

    ''' <summary>
    ''' Dispatches on the button's index: 2 new report, 6 new line, 8 delete line, 10 save line, 14
    ''' print and 16 clear. Any other index does nothing here, and Exhibe_Grid turns button 12 on or
    ''' off.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim bol As Boolean = True
        Cursor.Current = Cursors.WaitCursor
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2  '***** Alta de Reporte
                ' The toolbar shortcut follows the same permission as the menu item, because
                ' Autoriza_opcion enables or disables cmnAltaRepPer.
                If cmnAltaRepPer.Enabled Then
                    Dim frmX As New frmCnt_AltaRepPer
                    frmX.ShowDialog()
                    frmX.Dispose()
                End If
                txtRep.Focus()
            Case 6      '***** Nueva linea
                Proceso_inicializar()
                bolNuevoCdx = True
                ' Delete needs an existing row selected from the grid, so it stays off while a new
                ' line is being typed.
                tbaPrincipal.Buttons(8).Enabled = False
                tbaPrincipal.Buttons(10).Enabled = True
                cmbOrd.Focus()
            Case 8      '***** Borrar linea
                If grdCdx.CurrentRowIndex <> -1 Then
                    intMensaje = 1
                    Exhibe_mensaje()
                    If respuesta = MsgBoxResult.Yes Then
                        ' Delete only marks the row as Deleted in dasCdx. Grabar_RepPerCdx then
                        ' sends a DELETE keyed by aCon, and the reload rebuilds the view from the
                        ' database.
                        davCdx.Delete(grdCdx.CurrentRowIndex)
                        Grabar_RepPerCdx()
                        '***** Actualiza grid *****
                        strCdx = "SELECT * FROM vwRep WHERE aRep = " & (PreparaStr(txtRep.Text)) & " ORDER BY aOrd"
                        Exhibe_Grid()
                        '***** Activa - desactiva botones *****
                        tbaPrincipal.Buttons(8).Enabled = False
                        If davCdx.Count > 0 Then
                            tbaPrincipal.Buttons(14).Enabled = True
                        Else
                            tbaPrincipal.Buttons(14).Enabled = False
                        End If
                        Proceso_inicializar()
                        If davCdx.Count > 0 Then
                            Try
                                ' After the reload the old current index may not fit the new view,
                                ' so any error from UnSelect is ignored. The next lines reselect
                                ' the last row anyway.
                                grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                            Catch ex As Exception
                            End Try
                            grdCdx.CurrentRowIndex = davCdx.Count - 1
                            grdCdx.Select(davCdx.Count - 1)
                        End If
                    End If
                    cmbOrd.Focus()
                End If
            Case 10     '***** Grabar
                Beep()
                ' Saves the current position so the order combo can move to the next number once
                ' the line is saved.
                intAnt = cmbOrd.SelectedIndex
                Try
                    ' Reading CurrentRowIndex can fail when the grid has no data, so 0 is used
                    ' instead.
                    intCurRowIdx = grdCdx.CurrentRowIndex
                Catch ex As Exception
                    intCurRowIdx = 0
                End Try
                ' bolRegGrd only blocks account lines (index 0) further down. Lines of the other
                ' types are saved whatever its value. For example, account '1101' sets it to True
                ' and '110' does not.
                bolRegGrd = False       '***** Valida si registro por grabar debe pasar al grid
                Select Case cmbReg1.SelectedIndex
                    Case 0      '***** Mayor
                        If Len(txtCc1.Text) = 4 Then bolRegGrd = True
                    Case 1, 2   '***** Subtotal o Total
                        If Len(txtFor1.Text) > 0 Or Len(txtDes1.Text) > 0 Then bolRegGrd = True
                    Case 3      '***** Línea en Blanco
                        bolRegGrd = True
                    Case 4  '***** Porcentaje
                        If Len(txtFor1.Text) = 7 Then bolRegGrd = True
                End Select

                ErrorProv.SetError(txtFor1, "")
                ' When the formula check fails, the row is not saved and the error icon stays on
                ' txtFor1, but the editors are still reset below.
                If ValidaFormula() = True Then  '***** Llama validación fórmula
                    strCtaContab = ""
                    ' Joins the filled segments with single spaces, so '1101', '0001' and '0002'
                    ' give '1101 0001 0002'. A full four-segment key is 19 characters, which
                    ' matches the Char 19 parameter used when saving.
                    If txtCc1.Text <> "" Then strCtaContab = txtCc1.Text
                    If txtCc2.Text <> "" Then strCtaContab = strCtaContab & " " & txtCc2.Text
                    If txtCc3.Text <> "" Then strCtaContab = strCtaContab & " " & txtCc3.Text
                    If txtCc4.Text <> "" Then strCtaContab = strCtaContab & " " & txtCc4.Text

                    ' An account line without a four-digit major account is not added to the grid or saved.
                    If cmbReg1.SelectedIndex = 0 And bolRegGrd = False Then
                    Else
                        ' The steps run in this order: the row is added or edited in davCdx, the
                        ' adapter writes it to the database, and the reload then picks up the
                        ' stored state, including aCon for new rows.
                        Registra_EnGrid()       '***** Agregra al grid
                        Grabar_RepPerCdx()      '***** Guardar en tabla      
                        '***** Actualiza grid *****
                        strCdx = "SELECT * FROM vwRep WHERE aRep = " & (PreparaStr(txtRep.Text)) & " ORDER BY aOrd"
                        Exhibe_Grid()
                    End If

                    If davCdx.Count > 0 Then
                        tbaPrincipal.Buttons(14).Enabled = True
                    Else
                        tbaPrincipal.Buttons(14).Enabled = False
                    End If
                End If
                ' The reset also sets bolNuevoCdx back to True, so the next save appends a row
                ' unless a grid row is clicked again.
                Proceso_inicializar()
                If davCdx.Count > 0 Then
                    Try
                        grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                    Catch ex As Exception
                    End Try
                    grdCdx.CurrentRowIndex = davCdx.Count - 1
                    grdCdx.Select(davCdx.Count - 1)
                End If
                tbaPrincipal.Buttons(8).Enabled = False
                tbaPrincipal.Buttons(10).Enabled = True
                tbaPrincipal.Buttons(14).Enabled = True
                ' Moves the order number forward by one and stops at the last item. After saving
                ' 012 the combo shows 013, and after 999 it stays on 999.
                cmbOrd.SelectedIndex = Math.Min(intAnt + 1, cmbOrd.Items.Count - 1)
                cmbOrd.Focus()
            Case 14  '***** Imprimir
                ' chkRep chooses the print mode, and Case bol matches True.
                Select Case chkRep.Checked
                    Case False  '***** Imprimir Reporte
                        ' modRep stays at 26 until RunWorkerCompleted opens the print form. The
                        ' formula listing below uses 56 instead.
                        modRep = 26     '***** Número que envió
                        modFecImp = Today.Date.ToShortDateString  '***** Envia fecha
                        modFecSta = " "
                        Exhibe_Rep()
                        ' The bar's maximum is the row count. The worker reports the zero-based
                        ' row index, so the value stays between 0 and count-1 in both passes.
                        intMax = davCdxRes.Count
                        Parametros_ProgressBar()
                        btnCancelar.Visible = True
                        ' With the toolbar, editors and grid disabled, no second RunWorkerAsync
                        ' can start, which would throw while the worker is busy. The form fields
                        ' the worker uses also cannot change.
                        tbaPrincipal.Enabled = False
                        Activar_Reporte(False)
                        grdCdx.Enabled = False
                        Bw1.WorkerReportsProgress = True
                        Bw1.WorkerSupportsCancellation = True
                        Bw1.RunWorkerAsync()
                    Case bol '***** Imprimir Fórmulas
                        Try
                            modRep = 56
                            modFecImp = Today.Date.ToShortDateString  '***** Envia fecha
                            modFecSta = " "
                            ' The formula listing prints the grid's own view exactly as stored,
                            ' with no balance calculation.
                            modDataView = davCdx
                            frmImpCatalogo.ShowDialog()
                            strTipo = "R"
                            strActividad = "Reporte: Personalizado fórmulas " & txtRep.Text & " " & lblNomRep.Text
                            Registra_seguridad()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString)
                        End Try
                End Select
            Case 16 '***** Limpiar
                Proceso_inicializar()
                ' Loads the '00' rows again, so the grid is emptied of the previous report but
                ' keeps its columns.
                strCdx = "SELECT * FROM vwRep WHERE aRep = " & (PreparaStr("00")) & ""
                Exhibe_Grid()
                txtRep.Enabled = True
                txtRep.Text = ""
                lblNomRep.Text = ""
                Activar_Botones(False)
                Activar_Reporte(False)
                txtRep.Focus()
        End Select
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the report lookup. A code chosen there is put into txtRep, whose TextChanged handler
    ''' loads the report once the code has three characters.
    ''' </summary>
    Private Sub cmnConConc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnConConc.Click
        Dim frmX As New frmCnt_ConsultaRepPer
        frmX.ShowDialog()
        frmX.Dispose()
        If modRepPer = "" Then
            txtRep.Focus()
        Else
            txtRep.Text = modRepPer
            lblNomRep.Text = modNomRepPer
        End If
    End Sub

    Private Sub cmnAltaRepPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnAltaRepPer.Click
        Dim frmX As New frmCnt_AltaRepPer
        frmX.ShowDialog()
        frmX.Dispose()
        txtRep.Focus()
    End Sub

    ''' <summary>
    ''' The picker returns a key made of four 4-character segments, each separated by one character,
    ''' so it is cut at positions 1, 6, 11 and 16. Each assignment fires that segment's TextChanged
    ''' lookup, and the picker's name then overwrites the description.
    ''' </summary>
    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        modBalRes = 0    '***** 1 = Mayor; 2 = Subcuenta'***** Para carga dataview del frmCtaMayDes
        Dim frmX As New frmCnt_CatMaySub3
        frmX.ShowDialog()
        frmX.Dispose()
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

    ''' <summary>
    ''' Runs only when the code is complete, meaning three characters, which is also txtRep's
    ''' MaxLength. A found report locks the code box, enables the editors and loads its rows ordered
    ''' by aOrd. An unknown code shows an error and leaves the box editable.
    ''' </summary>
    Private Sub txtRep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRep.TextChanged
        If Len(txtRep.Text) = txtRep.MaxLength Then
            If Len(txtRep.Text) = 3 Then
                Leer_Reporte()
                If bolExisteRep = True Then
                    txtRep.Enabled = False
                    Activar_Reporte(True)
                    tbaPrincipal.Buttons(6).Enabled = True
                    '***** Actualiza grid
                    strCdx = "SELECT * FROM vwRep WHERE aRep = " & (PreparaStr(txtRep.Text)) & " ORDER BY aOrd"
                    Exhibe_Grid()
                    tbaPrincipal.Buttons(10).Enabled = True
                    If davCdx.Count > 0 Then
                        tbaPrincipal.Buttons(14).Enabled = True
                    Else
                        tbaPrincipal.Buttons(14).Enabled = False
                    End If
                    cmbOrd.Focus()
                Else
                    MessageBox.Show("No existe el reporte " & txtRep.Text, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    txtRep.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down pads a short code with leading zeros, so '7' becomes '007'. That change fires
    ''' TextChanged and loads the report.
    ''' </summary>
    Private Sub txtRep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRep.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            If Len(txtRep.Text) <> 0 Then
                txtRep.Text = StrDup(3 - Len(txtRep.Text), "0") & (txtRep.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Esc are swallowed, and digits and other control keys such as Backspace pass
    ''' through. Every other key is dropped.
    ''' </summary>
    Private Sub txtRep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRep.KeyPress
        If (e.KeyChar = vbCr) Or (e.KeyChar = vbTab) Or (e.KeyChar = Chr(27)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Decides which editors apply to each line type. Type 0 (account) uses the segments. Types 1
    ''' (subtotal), 2 (total) and 4 (percentage) use the description, number and formula. Type 3
    ''' (blank line) uses none. Because this handler clears the fields, the grid click sets cmbReg1
    ''' before loading them.
    ''' </summary>
    Private Sub cmbReg1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReg1.SelectedIndexChanged
        Select Case cmbReg1.SelectedIndex
            Case 0      '***** Mayor      
                txtCc1.Enabled = True
                txtCc2.Enabled = True
                txtCc3.Enabled = True
                txtCc4.Enabled = True
                txtDes1.Enabled = True
                txtCc1.Text = ""
                txtCc2.Text = ""
                txtCc3.Text = ""
                txtCc4.Text = ""
                txtDes1.Text = ""
                cmbNum1.SelectedIndex = 0
                txtFor1.Text = ""
                cmbNum1.Enabled = False
                txtFor1.Enabled = False
            ' The formula text is kept here, unlike in cases 0 and 3.
            Case 1, 2, 4      '***** Subtotal o Total
                txtCc1.Enabled = True
                txtCc2.Enabled = True
                txtCc3.Enabled = True
                txtCc4.Enabled = True
                txtDes1.Enabled = True
                txtCc1.Text = ""
                txtCc2.Text = ""
                txtCc3.Text = ""
                txtCc4.Text = ""
                txtDes1.Text = ""
                txtCc1.Enabled = False
                txtCc2.Enabled = False
                txtCc3.Enabled = False
                txtCc4.Enabled = False
                txtDes1.Enabled = True
                cmbNum1.Enabled = True
                txtFor1.Enabled = True
                cmbNum1.SelectedIndex = 0
            Case 3      '***** Línea en blanco
                txtCc1.Enabled = True
                txtCc2.Enabled = True
                txtCc3.Enabled = True
                txtCc4.Enabled = True
                txtDes1.Enabled = True
                cmbNum1.Enabled = True
                txtFor1.Enabled = True
                txtCc1.Text = ""
                txtCc2.Text = ""
                txtCc3.Text = ""
                txtCc4.Text = ""
                txtDes1.Text = ""
                cmbNum1.SelectedIndex = 0
                txtFor1.Text = ""
                txtCc1.Enabled = False
                txtCc2.Enabled = False
                txtCc3.Enabled = False
                txtCc4.Enabled = False
                txtDes1.Enabled = False
                cmbNum1.Enabled = False
                txtFor1.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Fires when the first segment reaches full length. sp_NomMayor returns the account name,
    ''' which fills and locks the description. If the account is not found, the description is left
    ''' as it was and focus stays on this box.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If Len(txtCc1.Text) = txtCc1.MaxLength Then '*****
            strCtaContab = txtCc1.Text
            strDes = "EXEC sp_NomMayor " & (PreparaStr(strCtaContab)) & ""
            Leer_strDes()       '***** Leer cuenta
            If bolExisteDes = True Then
                txtDes1.Text = strDesc.Trim
                txtDes1.Enabled = False
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            If Len(txtCc1.Text) = 4 Then    '*****
                txtCc1.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If (e.KeyChar = vbCr) Or (e.KeyChar = vbTab) Or (e.KeyChar = Chr(27)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up the two-segment key with sp_NomSub. An unknown key clears this segment, so the user
    ''' has to type it again.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then '*****
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strDes = "EXEC sp_NomSub " & (PreparaStr(strCtaContab)) & ""
            Leer_strDes()       '***** Leer cuenta
            If bolExisteDes = True Then
                txtDes1.Text = strDesc.Trim
                txtDes1.Enabled = False
                txtCc3.Focus()
            Else
                txtCc2.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down pads 1 to 3 digits with leading zeros, so '1' becomes '0001'. The segment then
    ''' reaches full length and triggers the lookup.
    ''' </summary>
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Select Case Len(txtCc2.Text)
                Case 0      '***** Longitud = 0
                    txtCc2.Focus()
                Case 1, 2, 3    '***** longitud 1 - 3
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & (txtCc2.Text)
            End Select
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If (e.KeyChar = vbCr) Or (e.KeyChar = vbTab) Or (e.KeyChar = Chr(27)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up the three-segment key with sp_NomSubSub, and an unknown key clears this segment.
    ''' </summary>
    Private Sub txtCc3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(txtCc3.Text) = txtCc3.MaxLength Then '*****
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strDes = "EXEC sp_NomSubSub " & (PreparaStr(strCtaContab)) & ""
            Leer_strDes()       '***** Leer cuenta
            If bolExisteDes = True Then
                txtDes1.Text = strDesc.Trim
                txtDes1.Enabled = False
                txtCc4.Focus()
            Else
                txtCc3.Text = ""
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Select Case Len(txtCc3.Text)
                Case 0      '***** Longitud = 0
                    txtCc3.Focus()
                Case 1, 2, 3    '***** longitud 1 - 3
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & (txtCc3.Text)
            End Select
        End If
    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If (e.KeyChar = vbCr) Or (e.KeyChar = vbTab) Or (e.KeyChar = Chr(27)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the full four-segment key with sp_NomSubSubSub. Focus stays on this box whether or
    ''' not the key is found.
    ''' </summary>
    Private Sub txtCc4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If Len(txtCc4.Text) = txtCc3.MaxLength Then '*****
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strDes = "EXEC sp_NomSubSubSub " & (PreparaStr(strCtaContab)) & ""
            Leer_strDes()       '***** Leer cuenta
            If bolExisteDes = True Then
                txtDes1.Text = strDesc.Trim
                txtDes1.Enabled = False
                txtCc4.Focus()
            Else
                txtCc4.Text = ""
            End If
            txtCc4.Focus()
        End If
    End Sub

    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Select Case Len(txtCc4.Text)
                Case 0      '***** Longitud = 0
                    txtCc4.Focus()
                Case 1, 2, 3    '***** longitud 1 - 3
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & (txtCc4.Text)
            End Select
        End If
    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If (e.KeyChar = vbCr) Or (e.KeyChar = vbTab) Or (e.KeyChar = Chr(27)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick. It copies the current row into the editors and switches
    ''' saving to edit mode. Each field is read in its own Try, so a null or bad value falls back to
    ''' empty text or index 0 instead of stopping the load.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI

        If Val(davCdx.Count) > 0 Then
            Try
                ' The combo items run from '000' to '999', each at the index equal to its value,
                ' so aOrd '012' selects index 12. cmbNum1 works the same way for '00' to '99'.
                cmbOrd.SelectedIndex = CInt(davCdx.Item(grdCdx.CurrentRowIndex)("aOrd"))
            Catch ex As Exception
                cmbOrd.SelectedIndex = 0
            End Try

            Try
                ' Set before the text fields, because its SelectedIndexChanged handler clears
                ' them.
                cmbReg1.SelectedIndex = CInt(davCdx.Item(grdCdx.CurrentRowIndex)("aReg1"))
            Catch ex As Exception
                cmbReg1.SelectedIndex = 0
            End Try

            Try
                ' aCta1 stores its segments at positions 1, 6, 11 and 16. Mid returns an empty
                ' string past the end, so '1101 0001' leaves txtCc3 and txtCc4 empty. Each
                ' assignment can fire a lookup that rewrites txtDes1.
                txtCc1.Text = Mid(davCdx.Item(grdCdx.CurrentRowIndex)("aCta1").ToString.Trim, 1, 4)
            Catch ex As Exception
                txtCc1.Text = ""
            End Try

            Try
                txtCc2.Text = Mid(davCdx.Item(grdCdx.CurrentRowIndex)("aCta1").ToString.Trim, 6, 4)
            Catch ex As Exception
                txtCc2.Text = ""
            End Try
            Try
                txtCc3.Text = Mid(davCdx.Item(grdCdx.CurrentRowIndex)("aCta1").ToString.Trim, 11, 4)
            Catch ex As Exception
                txtCc3.Text = ""
            End Try

            Try
                txtCc4.Text = Mid(davCdx.Item(grdCdx.CurrentRowIndex)("aCta1").ToString.Trim, 16, 4)
            Catch ex As Exception
                txtCc4.Text = ""
            End Try

            Try
                ' Loaded after the segment lookups, so the stored name wins over the name taken
                ' from the catalog.
                txtDes1.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aNom1").ToString.TrimEnd
            Catch ex As Exception
                txtDes1.Text = ""
            End Try

            Try
                cmbNum1.SelectedIndex = CInt(davCdx.Item(grdCdx.CurrentRowIndex)("aNum1"))
            Catch ex As Exception
                cmbNum1.SelectedIndex = 0
            End Try

            Try
                txtFor1.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aFor1").ToString.Trim
            Catch ex As Exception
                txtFor1.Text = ""
            End Try
            grdCdx.Select(grdCdx.CurrentRowIndex)
            bolNuevoCdx = False
            tbaPrincipal.Buttons(8).Enabled = True
            tbaPrincipal.Buttons(10).Enabled = True
            ' Printing stays off while a row is being edited, and the save path turns it back on.
            tbaPrincipal.Buttons(14).Enabled = False
            cmbOrd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sets bolExisteRep and lblNomRep for the code in txtRep from CntRepCat, taking the title from
    ''' column 1 of the first row. A null title makes GetString throw, so bolExisteRep stays False.
    ''' </summary>
    Private Sub Leer_Reporte()
        Try
            bolExisteRep = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strRep = "SELECT * FROM CntRepCat WHERE CntRepCat_Rep = " & (PreparaStr(txtRep.Text)) & ""
            cmdRep = New SqlCommand(strRep, cnnBDCnt)
            dapRep.SelectCommand = New SqlCommand(strRep, cnnBDCnt)
            darRep = cmdRep.ExecuteReader
            If darRep.HasRows = True Then
                If darRep.Read Then
                    Try
                        lblNomRep.Text = darRep.GetString(1).Trim
                        bolExisteRep = True
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRep.Dispose()
            dapRep.Dispose()
            ' The reader is closed only if ExecuteReader produced one, and the connection is
            ' closed after that.
            If darRep IsNot Nothing Then darRep.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Reporte()
        Try
            Try
                If bolExisteRep = True Then     '***** Valida actualizar-agregar
                    strRep = "UPDATE CntRepCat SET CntRepCat_Tit = " & (PreparaStr(lblNomRep.Text)) & " WHERE CntRepCat_Rep = " & (PreparaStr(txtRep.Text)) & ""
                    dapRep.UpdateCommand = New SqlCommand(strRep, cnnBDCnt)
                    strDatos = strRep
                    Actualiza_Datos()     '* Llamada a función para actualizar
                    strTipo = "M"
                    strActividad = "Modificación: Reporte personalizado, " & txtRep.Text & ", " & lblNomRep.Text
                    Registra_seguridad()
                    Beep()
                Else
                    bolExisteRep = True
                    strRep = "INSERT INTO CntRepCat VALUES (" & (PreparaStr(txtRep.Text)) & "," & (PreparaStr(lblNomRep.Text)) & ")"
                    dapRep.InsertCommand = New SqlCommand(strRep, cnnBDCnt)
                    strDatos = strRep
                    Actualiza_Datos()     ' Llamada a función para actualizar
                    strTipo = "A"
                    strActividad = "Alta: Reporte personalizado, " & txtRep.Text & ", " & lblNomRep.Text
                    Registra_seguridad()
                    Beep()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Try
        Finally
            dapRep.Dispose()
        End Try
        txtRep.Focus()
    End Sub

    ''' <summary>
    ''' Turns the new-line, delete, save and print buttons on or off together.
    ''' </summary>
    Private Sub Activar_Botones(ByVal bolValor As Boolean)
        tbaPrincipal.Buttons(6).Enabled = bolValor      '***** Limpiar registro
        tbaPrincipal.Buttons(8).Enabled = bolValor      '***** Borrar registro
        tbaPrincipal.Buttons(10).Enabled = bolValor      '***** Grabar 
        tbaPrincipal.Buttons(14).Enabled = bolValor      '***** Mostrar-imprimir reporte
    End Sub

    ''' <summary>
    ''' The two frames hold the line editors and the grid, so disabling them blocks all editing.
    ''' </summary>
    Private Sub Activar_Reporte(ByVal bolValor As Boolean)
        fraCta.Enabled = bolValor
        fraCdx.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Resets the line editors to a new account line. Setting cmbReg1 to 0 also runs its change
    ''' handler.
    ''' </summary>
    Private Sub Proceso_inicializar()
        chkRep.Checked = False
        strCtaContab = ""
        cmbOrd.SelectedIndex = 0
        cmbReg1.SelectedIndex = 0
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        txtDes1.Text = ""
        cmbNum1.SelectedIndex = 0
        txtFor1.Text = ""
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Calling Clear before Fill makes a reload replace the rows in tblGrid instead of adding to
    ''' them, and it also drops any unsaved changes. davCdx becomes the table's DefaultView and is
    ''' bound to the grid again.
    ''' </summary>
    Private Sub Exhibe_Grid()
        Try
            dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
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

        ' Button 12 and the row counter follow the number of rows loaded.
        If davCdx.Count > 0 Then tbaPrincipal.Buttons(12).Enabled = True Else tbaPrincipal.Buttons(12).Enabled = False
        lblReg.Text = davCdx.Count.ToString
    End Sub

    Private Sub Leer_Mayor()      '***** Leer cuenta
        bolExisteMay = False
        Try
            cnnBDCntMay.ConnectionString = modstrcnnBDCnt
            cnnBDCntMay.Open()
            strMay = "EXEC sp_Mayor " & (PreparaStr(strCtaContab)) & ""
            dapMay.SelectCommand = New SqlCommand(strMay, cnnBDCntMay)
            dasMay = New DataSet
            dapMay.Fill(dasMay, "CtaMay")
            datMay = dasMay.Tables("CtaMay")
            If dasMay Is Nothing Then
            Else
                Try
                    dr1 = dasMay.Tables("CtaMay").Rows(0)
                    strNomMay = dr1("aNom")
                    bolExisteMay = True
                Catch ex As Exception
                End Try
            End If
        Catch exc As Exception
            MessageBox.Show("Error al leer registro: " & (Err.Number & (" " & Err.Description)), "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            dapMay.Dispose()
            dasMay.Dispose()
            datMay.Dispose()
            cnnBDCntMay.Close()
            cnnBDCntMay.Dispose()
        End Try
    End Sub

    Private Sub Leer_SubCta()      '***** Leer cuenta
        bolExisteSubCta = False
        Try
            cnnBDCntSubCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntSubCta.Open()
            strSubCta = "EXEC sp_SubCta " & (PreparaStr(strCtaContab)) & ""
            dapSubCta.SelectCommand = New SqlCommand(strSubCta, cnnBDCntSubCta)
            dasSubCta = New DataSet
            dapSubCta.Fill(dasSubCta, "CtaSubCta")
            datSubCta = dasSubCta.Tables("CtaSubCta")
            If dasSubCta Is Nothing Then
            Else
                Try
                    dr1 = dasSubCta.Tables("CtaSubCta").Rows(0)
                    strNomSubCta = dr1("aNom")
                    bolExisteSubCta = True
                Catch ex As Exception
                End Try
            End If
        Catch exc As Exception
            MessageBox.Show("Error al leer registro: " & (Err.Number & (" " & Err.Description)), "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            dapSubCta.Dispose()
            dasSubCta.Dispose()
            datSubCta.Dispose()
            cnnBDCntSubCta.Close()
            cnnBDCntSubCta.Dispose()
        End Try
    End Sub

    Private Sub Leer_strDes()      '***** Leer descripción
        bolExisteDes = False
        Try
            cnnBDCntDes.ConnectionString = modstrcnnBDCnt
            cnnBDCntDes.Open()
            dapDes.SelectCommand = New SqlCommand(strDes, cnnBDCntDes)
            dasDes = New DataSet
            dapDes.Fill(dasDes, "CtaDes")
            datDes = dasDes.Tables("CtaDes")
            If dasDes Is Nothing Then
            Else
                Try
                    dr1 = dasDes.Tables("CtaDes").Rows(0)
                    strDesc = dr1("aNom")
                    bolExisteDes = True
                Catch ex As Exception
                End Try
            End If
        Catch exc As Exception
            MessageBox.Show("Error al leer registro: " & (Err.Number & (" " & Err.Description)), "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            dapDes.Dispose()
            dasDes.Dispose()
            datDes.Dispose()
            cnnBDCntDes.Close()
            cnnBDCntDes.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the editors into davCdx without touching the database. A new line becomes an Added
    ''' row through AddNew, and an edit changes the grid's current row, which becomes Modified. aOrd
    ''' and aNum1 take the combo text such as '012', aReg1 takes the index, and both totals are set
    ''' to 0 because they are filled only at print time.
    ''' </summary>
    Private Sub Registra_EnGrid()
        If bolNuevoCdx = True Then
            Try
                Dim dr As DataRowView
                dr = davCdx.AddNew
                dr.BeginEdit()
                dr.Item("aRep") = txtRep.Text
                dr.Item("aOrd") = cmbOrd.SelectedItem
                dr.Item("aReg1") = cmbReg1.SelectedIndex
                dr.Item("aCta1") = strCtaContab
                dr.Item("aNom1") = txtDes1.Text.TrimEnd
                dr.Item("aNum1") = cmbNum1.SelectedItem
                dr.Item("aFor1") = txtFor1.Text.Trim
                dr.Item("aTot1") = 0
                dr.Item("aTot2") = 0
                dr.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                davCdx.Item(grdCdx.CurrentRowIndex)("aRep") = txtRep.Text
                davCdx.Item(grdCdx.CurrentRowIndex)("aOrd") = cmbOrd.SelectedItem
                davCdx.Item(grdCdx.CurrentRowIndex)("aReg1") = cmbReg1.SelectedIndex
                davCdx.Item(grdCdx.CurrentRowIndex)("aCta1") = strCtaContab
                davCdx.Item(grdCdx.CurrentRowIndex)("aNom1") = txtDes1.Text.TrimEnd
                davCdx.Item(grdCdx.CurrentRowIndex)("aNum1") = cmbNum1.SelectedItem
                davCdx.Item(grdCdx.CurrentRowIndex)("aFor1") = txtFor1.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex)("aTot1") = 0
                davCdx.Item(grdCdx.CurrentRowIndex)("aTot2") = 0
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        Calcula_total()
    End Sub

    ''' <summary>
    ''' Adds aTot1 into decDebe and aTot2 into decHaber over the view's rows. It steps the grid's
    ''' current row from 0 for each row and finishes with the current row on the last one.
    ''' </summary>
    Private Sub Calcula_total()
        decDebe = 0.0
        decHaber = 0.0
        intReg = davCdx.Count
        grdCdx.CurrentRowIndex = 0
        For intI = 1 To intReg
            decDebe = decDebe + CDec(davCdx.Item(grdCdx.CurrentRowIndex)("aTot1"))
            decHaber = decHaber + CDec(davCdx.Item(grdCdx.CurrentRowIndex)("aTot2"))
            grdCdx.CurrentRowIndex = intI
        Next
        grdCdx.CurrentRowIndex = intReg - 1
    End Sub


    ''' <summary>
    ''' Sends every pending change in tblGrid to CntRep. The adapter uses INSERT for Added rows,
    ''' UPDATE for Modified rows and DELETE for Deleted rows. Each parameter reads the column named
    ''' as its source column. UPDATE and DELETE find the row by aCon, so the rows must come from
    ''' vwRep with that column loaded.
    ''' </summary>
    Private Sub Grabar_RepPerCdx()
        Try
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()

            Dim cmdInsertar As New SqlCommand("Insert CntRep (CntRep_Rep,CntRep_Ord,CntRep_Reg1,CntRep_Cta1,CntRep_Nom1,CntRep_Num1,CntRep_For1,CntRep_Tot1,CntRep_Tot2) values (@aRep,@aOrd,@aReg1,@aCta1,@aNom1,@aNum1,@aFor1,@aTot1,@aTot2)")
            cmdInsertar.Parameters.Add("@aRep", SqlDbType.Char, 3, "aRep")
            cmdInsertar.Parameters.Add("@aOrd", SqlDbType.Char, 3, "aOrd")
            cmdInsertar.Parameters.Add("@aReg1", SqlDbType.Char, 1, "aReg1")
            cmdInsertar.Parameters.Add("@aCta1", SqlDbType.Char, 19, "aCta1")
            cmdInsertar.Parameters.Add("@aNom1", SqlDbType.Char, 100, "aNom1")
            cmdInsertar.Parameters.Add("@aNum1", SqlDbType.Char, 2, "aNum1")
            cmdInsertar.Parameters.Add("@aFor1", SqlDbType.Text, 2000, "aFor1")
            cmdInsertar.Parameters.Add("@aTot1", SqlDbType.Decimal, 9, "aTot1")
            cmdInsertar.Parameters.Add("@aTot2", SqlDbType.Decimal, 9, "aTot2")

            cmdInsertar.Connection = cnnBDCntCdx
            dapCdx.InsertCommand = cmdInsertar

            ' Every column is rewritten from the row, so changing any one field of a line sends
            ' all of them again.
            Dim cmdActualizar As New SqlCommand("Update CntRep Set CntRep_Rep = @aRep, CntRep_Ord = @aOrd, CntRep_Reg1 = @aReg1, CntRep_Cta1 = @aCta1, CntRep_Nom1 = @aNom1, CntRep_Num1 = @aNum1, CntRep_For1 = @aFor1, CntRep_Tot1 = @aTot1, CntRep_Tot2 = @aTot2 Where CntRep_Con=@aCon")
            cmdActualizar.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdActualizar.Parameters.Add("@aRep", SqlDbType.Char, 3, "aRep")
            cmdActualizar.Parameters.Add("@aOrd", SqlDbType.Char, 3, "aOrd")
            cmdActualizar.Parameters.Add("@aReg1", SqlDbType.Char, 1, "aReg1")
            cmdActualizar.Parameters.Add("@aCta1", SqlDbType.Char, 19, "aCta1")
            cmdActualizar.Parameters.Add("@aNom1", SqlDbType.Char, 100, "aNom1")
            cmdActualizar.Parameters.Add("@aNum1", SqlDbType.Char, 2, "aNum1")
            cmdActualizar.Parameters.Add("@aFor1", SqlDbType.Text, 2000, "aFor1")
            cmdActualizar.Parameters.Add("@aTot1", SqlDbType.Decimal, 9, "aTot1")
            cmdActualizar.Parameters.Add("@aTot2", SqlDbType.Decimal, 9, "aTot2")
            cmdActualizar.Connection = cnnBDCntCdx
            dapCdx.UpdateCommand = cmdActualizar

            Dim cmdEliminar As New SqlCommand("Delete CntRep Where CntRep_Con=@aCon")
            cmdEliminar.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdEliminar.Connection = cnnBDCntCdx
            dapCdx.DeleteCommand = cmdEliminar

            ' An error stops the update at the failing row and is shown in a message box. The
            ' caller then reloads the grid from the database either way.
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
    ''' Runs strDatos as a single non-query on its own connection, opened and closed here. Callers
    ''' assign strDatos first.
    ''' </summary>
    Private Sub Actualiza_Datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns whether txtFor1 fits the selected line type and sets or clears the error icon. A
    ''' total formula is not checked. A percentage must have '*' as its fifth character and be 7
    ''' characters long, as in '1500*03'. Any other index falls through, and the function returns
    ''' False by default.
    ''' </summary>
    Private Function ValidaFormula() As Boolean
        Select Case cmbReg1.SelectedIndex
            Case 0, 1 '***** Cuenta o Subtotal
                If Len(txtFor1.Text) = 0 Then
                    Return True
                Else
                    ' For an account or subtotal line, each term of a non-empty formula is checked
                    ' against the account catalog.
                    Validar_Cuenta()
                    If bolExiste = True Then
                        ErrorProv.SetError(txtFor1, "")
                        Return True
                    Else
                        Beep()
                        ErrorProv.SetError(txtFor1, MsgErr(8))
                        Return False
                    End If
                End If
            Case 2      '***** Total
                ErrorProv.SetError(txtFor1, "")
                Return True
            Case 3      '***** Línea el blanco
                Return True
            Case 4      '***** Porcentaje
                If (Mid(txtFor1.Text, 5, 1) = "*") Then
                    If Len(txtFor1.Text.Trim) = 7 Then
                        ErrorProv.SetError(txtFor1, "")
                        Return True
                    Else
                        Beep()
                        ErrorProv.SetError(txtFor1, MsgErr(8))
                        Return False
                    End If
                Else
                    Beep()
                    ErrorProv.SetError(txtFor1, MsgErr(8))
                    Return False
                End If
        End Select
    End Function

    ''' <summary>
    ''' Splits txtFor1 at each '+' or '-' and checks every term by its length. A length of 4 is a
    ''' major account, and 9, 14 or 19 is a key with one, two or three subaccount segments. Any
    ''' other length sets bolExiste to False, including an empty term from a leading sign or from
    ''' two signs in a row. The check stops at the first failure.
    ''' </summary>
    Private Sub Validar_Cuenta()
        bolExiste = True
        strFor1 = txtFor1.Text.Trim     '***** Toma el valor de la fórmula a validar
        intL = Len(strFor1.Trim)        '***** Longitud de la fórmula
        decSum = 0.0
        intP = 1
        For intJ = 1 To intL
            ' For example, with '1101+2101 0001-5101': at '+' (position 5) the term is Mid(1, 4) =
            ' '1101'. At '-' (position 15) it is Mid(6, 9) = '2101 0001'. At the last character
            ' (19) it is Mid(16, 4) = '5101', where the +1 keeps the final character.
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
                        If bolExiste = False Then Exit Sub
                    Case 9
                        strSubCta = "EXEC sp_NomSub " & (PreparaStr(strCtaX)) & ""
                        Valida_SubCtaDes()
                        If bolExiste = False Then Exit Sub
                    Case 14
                        strSubCta = "EXEC sp_NomSubSub " & (PreparaStr(strCtaX)) & ""
                        Valida_SubCtaDes()
                        If bolExiste = False Then Exit Sub
                    Case 19
                        strSubCta = "EXEC sp_NomSubSubSub " & (PreparaStr(strCtaX)) & ""
                        Valida_SubCtaDes()
                        If bolExiste = False Then Exit Sub
                    Case Else
                        bolExiste = False
                        Exit Sub
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks strCtaX with sp_Mayor, where found means the result has a first row with aNom. An
    ''' empty result makes Rows(0) throw, and the inner Catch turns that into False. A connection or
    ''' query error shows a message and also leaves False.
    ''' </summary>
    Private Sub Valida_Mayor()
        bolExiste = False
        Try
            cnnBDCntMay.ConnectionString = modstrcnnBDCnt
            cnnBDCntMay.Open()
            strMay = "EXEC sp_Mayor " & (PreparaStr(strCtaX)) & ""
            dapMay.SelectCommand = New SqlCommand(strMay, cnnBDCntMay)
            dasMay = New DataSet
            dapMay.Fill(dasMay, "CtaMay")
            datMay = dasMay.Tables("CtaMay")
            If dasMay Is Nothing Then
            Else
                Try
                    dr1 = dasMay.Tables("CtaMay").Rows(0)
                    strNomMay = dr1("aNom")
                    bolExiste = True
                Catch ex As Exception
                    bolExiste = False
                End Try
            End If
        Catch exc As Exception
            MessageBox.Show("Error al leer registro: " & (Err.Number & (" " & Err.Description)), "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            dapMay.Dispose()
            dasMay.Dispose()
            datMay.Dispose()
            cnnBDCntMay.Close()
            cnnBDCntMay.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query that the caller put in strSubCta and reports whether it returned a row with
    ''' aNom, using the same rules as Valida_Mayor.
    ''' </summary>
    Private Sub Valida_SubCtaDes()
        bolExiste = False
        Try
            cnnBDCntSubCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntSubCta.Open()
            dapSubCta.SelectCommand = New SqlCommand(strSubCta, cnnBDCntSubCta)
            dasSubCta = New DataSet
            dapSubCta.Fill(dasSubCta, "CtaSubCta")
            datSubCta = dasSubCta.Tables("CtaSubCta")
            If dasSubCta Is Nothing Then
            Else
                Try
                    dr1 = dasSubCta.Tables("CtaSubCta").Rows(0)
                    strNomSubCta = dr1("aNom")
                    bolExiste = True
                Catch ex As Exception
                    bolExiste = False
                End Try
            End If
        Catch exc As Exception
            MessageBox.Show("Error al leer registro: " & (Err.Number & (" " & Err.Description)), "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            dapSubCta.Dispose()
            dasSubCta.Dispose()
            datSubCta.Dispose()
            cnnBDCntSubCta.Close()
            cnnBDCntSubCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal for the queries built by concatenation. A blank or
    ''' all-space value becomes the unquoted word NULL. Anything else is trimmed, has each single
    ''' quote doubled and is wrapped in quotes, so "  A'B " becomes 'A''B'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & (strValor.Trim) & "'"
        End If
    End Function

    ''' <summary>
    ''' Index 8 holds the formula error that ValidaFormula shows on txtFor1.
    ''' </summary>
    Private Sub Msg_Error()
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
    ''' Loads a fresh copy of the report rows for printing, ordered by aOrd, because the worker
    ''' processes them in that order and later rows read the results of earlier ones. Calling Clear
    ''' before Fill keeps a second print from adding the rows again.
    ''' </summary>
    Private Sub Exhibe_Rep()
        Try
            dasCdxRes.Clear()
            cnnBDCntCdxRes.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxRes.Open()

            strCdxRes = "SELECT * FROM vwRep WHERE aRep = " & (PreparaStr(txtRep.Text)) & " ORDER BY aOrd"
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

    Private Sub Calcular_DecTot()

    End Sub

    ''' <summary>
    ''' Each item's index equals its value, so index 7 is '007'. The grid click relies on this when
    ''' it selects an order or number with CInt of the stored text.
    ''' </summary>
    Private Sub Cargar_Combos()
        For intI = 0 To 999
            strI = Format(intI, "000")
            cmbOrd.Items.Add(strI)
        Next
        For intI = 0 To 99
            strI = Format(intI, "00")
            cmbNum1.Items.Add(strI)
        Next
    End Sub

    ''' <summary>
    ''' intMensaje chooses the message, and only case 1 stores the user's answer in respuesta.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Must run before Autoriza_Opciones, which reads ctrlMenu by index.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = Me.cmnAltaRepPer
    End Sub

    ''' <summary>
    ''' For each option slot from 1 to intMaxOpc, sets intAut to that option's position in
    ''' modOpciones. Autoriza_opcion then reads the field intJ as the index into ctrlMenu.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 51
                    Autoriza_opcion()   '***** Autoriza o desactiva la opción
            End Select
        Next
    End Sub

    Private Sub Autoriza_opcion()
        ' A '1' at position intAut enables the item. Any other character disables it, and so does
        ' a string shorter than intAut, where Mid returns an empty string.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' ReportProgress sets Value directly, so Step is never what moves the bar.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Runs two passes over the same rows. Pass 1 (intPer = 1) fills aTot1 with the month's
    ''' balance, and pass 2 fills aTot2 with the year-to-date balance. Both connections stay open
    ''' for every scalar query and are closed when the passes end or are cancelled, and by
    ''' RunWorkerCompleted after an error.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As Object, _
      ByVal e As System.ComponentModel.DoWorkEventArgs) _
        Handles Bw1.DoWork
        cnnBDCntCdx5.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx5.Open()
        cnnBDCntSum2.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum2.Open()

        intPer = 1
        ' intI is the form field that Calcular_Saldos also reads to pick its row, so it serves as
        ' both the loop counter and the row index.
        For intI = 0 To davCdxRes.Count - 1
            ' Check to see if a cancellation was pending  
            If (Bw1.CancellationPending) Then
                e.Cancel = True ' Give the Cancel property on the  
                ' DoWorkEventArgs object a  
                ' value of True so that elsewhere you can check to  
                ' see if the background worker is canceling.  
                Exit For
            End If

            Bw1.ReportProgress(intI)
            Calcular_Saldos()

        Next

        ' If pass 1 was cancelled, CancellationPending is still True, so this loop exits on its
        ' first check and both passes end.
        intPer = 2
        For intI = 0 To davCdxRes.Count - 1
            ' Check to see if a cancellation was pending  
            If (Bw1.CancellationPending) Then
                e.Cancel = True ' Give the Cancel property on the  
                ' DoWorkEventArgs object a  
                ' value of True so that elsewhere you can check to  
                ' see if the background worker is canceling.  
                Exit For
            End If

            Bw1.ReportProgress(intI)
            Calcular_Saldos()

        Next

        cnnBDCntCdx5.Close()
        cnnBDCntCdx5.Dispose()
        cnnBDCntSum2.Close()
        cnnBDCntSum2.Dispose()
    End Sub

    ''' <summary>
    ''' Computes the row at index intI for the current pass and writes the result into aTot1 or
    ''' aTot2 through Asignar_decSum. The line types are: 0 account balance, 1 subtotal of account
    ''' terms, 2 total of earlier numbered results, 3 blank, and 4 percentage of an earlier numbered
    ''' result. Types 1, 2 and 4 also store their result in decSubTot under the row's aNum1.
    ''' </summary>
    Private Sub Calcular_Saldos()
        Try
            dr1 = dasCdxRes.Tables("tblCdxRes").Rows(intI)
            Try
                ' Each field read falls back to a default when the value is null, because
                ' assigning DBNull to a String throws InvalidCastException.
                strReg1 = dr1("aReg1")
            Catch ex As Exception
                strReg1 = "0"
            End Try
            Try
                strCta1 = dr1("aCta1")
            Catch ex As Exception
                strCta1 = "0000"
            End Try
            Try
                strNum1 = dr1("aNum1")
            Catch ex As Exception
                strNum1 = "00"
            End Try
            Try
                strFor1 = dr1("aFor1")
            Catch ex As Exception
                strFor1 = "0"
            End Try
            Select Case Val(strReg1)
                '*****************************************************************************
                Case 0  '***** Saldo Cuenta de Mayor y Subcta
                    ' The account's first digit picks the sign: 2, 3 or 4 give credit minus debit,
                    ' and 1 or 5 give debit minus credit. Any other first digit computes nothing,
                    ' and the row keeps the total it was loaded with. Account rows never write
                    ' decSubTot, so a total cannot refer to them by number.
                    Select Case Val(Mid(strCta1, 1, 1))
                        Case 2, 3, 4
                            intM = -1
                            strCtaX = strCta1.Trim
                            intLen = Len(strCtaX)
                            ' For example, month debits of 200 and credits of 1000 on account 4101
                            ' give -1 × (200 − 1000) = 800.
                            Calcular_SaldosCuenta()
                            decSum = decTot
                            Asignar_decSum()
                        Case 1, 5
                            intM = 1
                            strCtaX = strCta1.Trim
                            intLen = Len(strCtaX)
                            Calcular_SaldosCuenta()
                            decSum = decTot
                            Asignar_decSum()
                    End Select
                    Exit Sub
                    '*****************************************************************************
                Case 1  '***** Saldo Subtotal
                    '*****
                    strFor1 = dr1("aFor1")
                    intL = Len(strFor1.Trim)
                    decSum = 0.0
                    intP = 1
                    strSigS = "+"
                    For intJ = 1 To intL
                        If Mid(strFor1.Trim, intJ, 1) = "+" Or Mid(strFor1.Trim, intJ, 1) = "-" Or intJ = intL Then
                            ' strSigA is the sign that came before this term, and strSigS is the
                            ' sign found at this delimiter, which applies to the next term. The
                            ' first term is always added.
                            strSigA = strSigS
                            If intJ = intL Then
                                strCtaX = Mid(strFor1.Trim, intP, intJ - intP + 1).Trim
                            Else
                                strCtaX = Mid(strFor1.Trim, intP, intJ - intP).Trim
                                strSigS = Mid(strFor1.Trim, intJ, 1)
                            End If
                            intLen = Len(strCtaX)
                            intP = intJ + 1
                            ' A term whose first digit is outside 1 to 5 keeps the sign intM had
                            ' from the previous term or row.
                            Select Case Mid(strCtaX, 1, 1)
                                Case 2, 3, 4
                                    intM = -1
                                Case 1, 5
                                    intM = 1
                            End Select
                            ' For example, '1101+1102-2101' with balances of 500, 300 and 200 (the
                            ' last already signed by intM) gives 500 + 300 − 200 = 600.
                            Calcular_SaldosCuenta()
                            If strSigA = "-" Then
                                decSum = decSum - decTot
                            Else
                                decSum = decSum + decTot
                            End If
                            ' The running sum is written after every term, so the row ends up
                            ' holding the full sum. An empty formula writes nothing and leaves
                            ' decSubTot unchanged.
                            Asignar_decSum()
                            decSubTot(Val(strNum1)) = decSum
                        End If
                    Next
                    Exit Sub
                    '*****************************************************************************
                Case 2  '***** Saldo Total
                    strFor1 = dr1("aFor1")
                    ' A total formula is made of two-digit row numbers joined by one sign each.
                    ' For example, '03+05-07' has length 8, and (8 + 1) / 3 gives 3 terms.
                    intL = (Len(strFor1.Trim) + 1) / 3          '***** Calcula número de renglones
                    decSum = 0.0
                    For intJ = 1 To intL
                        ' Term j starts at position 3(j−1)+1, and its sign is the character just
                        ' before it. Positions 1, 4 and 7 give '03', '05' and '07', and positions
                        ' 3 and 6 give '+' and '-'. The result is decSubTot(3) + decSubTot(5) −
                        ' decSubTot(7).
                        strNumX = Mid(strFor1, 3 * (intJ - 1) + 1, 2)    '***** Número de renglón
                        If intJ = 1 Then
                            strSig = "+"
                        Else
                            strSig = Mid(strFor1, 3 * (intJ - 1), 1)    '***** Signo de renglón
                        End If
                        Try
                            If strSig = "-" Then
                                decSum = decSum - decSubTot(Val(strNumX))
                            Else
                                decSum = decSum + decSubTot(Val(strNumX))
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                    Asignar_decSum()
                    decSubTot(Val(strNum1)) = decSum
                    Exit Sub
                    '*****************************************************************************
                Case 3  '***** Línea en Blanco
                    ' A blank row has its text fields emptied for printing. Its totals are left
                    ' alone, and it stores nothing in decSubTot.
                    dr1("aReg1") = "3"
                    dr1("aCta1") = ""
                    dr1("aNom1") = ""
                    dr1("aNum1") = ""
                    dr1("aFor1") = ""
                    '*****************************************************************************
                Case 4  '***** Porcentaje
                    strFor1 = dr1("aFor1").trim
                    decSum = 0.0
                    decFac = 0.0
                    ' In a checked formula such as '1500*03' the star is at position 5. The factor
                    ' is 1500 / 10000 = 0.15, and the result is 0.15 × decSubTot(3). With no star,
                    ' the result is 0.
                    intPos = InStr(strFor1, "*")
                    If intPos <> 0 Then
                        Try
                            decFac = CDec(Mid(strFor1, 1, intPos - 1)) / 10000
                        Catch ex As Exception
                            decFac = 0.0
                        End Try
                        Try
                            strNumX = Mid(strFor1, (intPos + 1))
                        Catch ex As Exception
                            strNumX = "0"
                        End Try
                        Try
                            decSum = decFac * decSubTot(Val(strNumX))
                        Catch ex As Exception
                            decSum = 0.0
                        End Try
                    End If
                    Asignar_decSum()
                    Try
                        decSubTot(Val(strNum1)) = decSum
                    Catch ex As Exception
                    End Try
            End Select
        Catch ex As SqlException
            ' Un saldo que no se pudo consultar detiene el cálculo; no se imprime en cero.
            Throw
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Only keys of length 4, 9, 14 or 19 are queried. Any other length leaves decTot at 0.
    ''' </summary>
    Private Sub Calcular_SaldosCuenta()
        decTot = 0
        Select Case Len(strCtaX)
            Case 4, 9, 14, 19    '***** Mayor, S-S-S-C
                Select Case intPer
                    Case 1  '***** Saldos del mes
                        Calcular_SaldosMes()
                    Case 2  '***** Saldos acumulado
                        Calcular_SaldosAcum()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Writes decSum to aTot1 in pass 1 and to aTot2 in pass 2. dr1 must be the row that
    ''' Calcular_Saldos picked.
    ''' </summary>
    Private Sub Asignar_decSum()
        Select Case intPer
            Case 1
                dr1.Item("aTot1") = decSum
            Case 2
                dr1.Item("aTot2") = decSum
        End Select
    End Sub

    Private Sub Calcular_SaldosMes()
        ' LEFT(aCta, intLen) matches every journal account that starts with the key, so major
        ' account '1101' also sums all its subaccounts. Entries whose aCve starts with 'PA' are
        ' left out. aMes is compared as text with the two-digit modMesOpe.
        strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " & (intLen) & ") = " & (PreparaStr(strCtaX)) & " AND aMes = " & (PreparaStr(modMesOpe)) & " AND LEFT(aCve,2) <> " & (PreparaStr("PA"))
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        Try
            ' SUM over no rows returns NULL, so ExecuteScalar gives DBNull and CDec throws
            ' InvalidCastException, which is read here as 0. A SqlException is not caught and
            ' stops the whole calculation.
            decSum2 = CDec(cmdSum2.ExecuteScalar)
        Catch ex As InvalidCastException
            decSum2 = 0.0
        End Try
        decDeb = decSum2

        strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " & (intLen) & ") = " & (PreparaStr(strCtaX)) & " AND aMes = " & (PreparaStr(modMesOpe)) & " AND LEFT(aCve,2) <> " & (PreparaStr("PA"))
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = CDec(cmdSum2.ExecuteScalar)
        Catch ex As InvalidCastException
            decSum2 = 0.0
        End Try
        decHab = decSum2

        decTot = intM * (decDeb - decHab)
    End Sub

    Private Sub Calcular_SaldosAcum()
        ' Works like Calcular_SaldosMes but uses aMes <= month, so it sums every month whose text
        ' sorts at or before the selected one. For month '03' that covers '01', '02' and '03'.
        strSum2 = "SELECT SUM(aDeb) FROM vwDiaGrl WHERE LEFT(aCta, " & (intLen) & ") = " & (PreparaStr(strCtaX)) & " AND aMes <= " & (PreparaStr(modMesOpe)) & " AND LEFT(aCve,2) <> " & (PreparaStr("PA"))
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = CDec(cmdSum2.ExecuteScalar)
        Catch ex As InvalidCastException
            decSum2 = 0.0
        End Try
        decDeb = decSum2

        strSum2 = "SELECT SUM(aHab) FROM vwDiaGrl WHERE LEFT(aCta, " & (intLen) & ") = " & (PreparaStr(strCtaX)) & " AND aMes <= " & (PreparaStr(modMesOpe)) & " AND LEFT(aCve,2) <> " & (PreparaStr("PA"))
        cmdSum2 = New SqlCommand(strSum2, cnnBDCntSum2)
        Try
            decSum2 = CDec(cmdSum2.ExecuteScalar)
        Catch ex As InvalidCastException
            decSum2 = 0.0
        End Try
        decHab = decSum2

        decTot = intM * (decDeb - decHab)
    End Sub

    ''' <summary>
    ''' ProgressPercentage carries the row index passed to ReportProgress rather than a percentage.
    ''' That fits because the bar's Maximum is the row count.
    ''' </summary>
    Private Sub Bw1_ProgressChanged(ByVal sender As Object, _
ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
Handles Bw1.ProgressChanged

        ' Update the ProgressBar.  
        PBar1.Value = e.ProgressPercentage

    End Sub


    ''' <summary>
    ''' Runs on the UI thread after DoWork ends. Only the success branch opens the print form, with
    ''' the computed davCdxRes in modDataView and modRep still set to 26 from the print button.
    ''' Every outcome re-enables the toolbar, editors and grid at the end.
    ''' </summary>
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, _
      ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
          Handles Bw1.RunWorkerCompleted

        If (e.Cancelled = True) Then

            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf Not (e.Error Is Nothing) Then
            cnnBDCntCdx5.Close()
            cnnBDCntCdx5.Dispose()
            cnnBDCntSum2.Close()
            cnnBDCntSum2.Dispose()
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else
            btnCancelar.Visible = False
            PBar1.Visible = False

            modFecImp = Today.ToShortDateString
            modFecSta = " "
            modDataView = Me.davCdxRes
            frmImpCatalogo.ShowDialog()
            strTipo = "R"
            strActividad = "Reporte: Personalizado " & txtRep.Text & " " & lblNomRep.Text
            Registra_seguridad()
            Beep()
        End If

        PBar1.Value = 0
        tbaPrincipal.Enabled = True
        Activar_Reporte(True)
        grdCdx.Enabled = True
    End Sub

    ''' <summary>
    ''' Only requests cancellation. The worker stops at its next row check, and RunWorkerCompleted
    ''' then restores the form.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Bw1.CancelAsync()
    End Sub

    ''' <summary>
    ''' Sets button 14's tooltip to match chkRep: the balance report when unchecked and the formula
    ''' listing when checked.
    ''' </summary>
    Private Sub Verificar_Reporte()
        Dim bol As Boolean = True
        Select Case chkRep.Checked
            Case False  '***** Imprimir Reporte
                tbaPrincipal.Buttons(14).ToolTipText = "Imprimir Reporte"
            Case bol '***** Imprimir Fórmulas
                tbaPrincipal.Buttons(14).ToolTipText = "Imprimir Fórmulas"
        End Select
    End Sub

    Private Sub chkRep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRep.CheckedChanged
        Verificar_Reporte()
    End Sub
End Class
End Namespace
