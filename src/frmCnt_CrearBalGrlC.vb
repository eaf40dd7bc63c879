' Maintains the layout rows of a two-sided financial position report kept in table CntEfi, and
' prints it either with computed amounts or as its bare formulas. Each row has an order number and
' two sides. Each side is an account (4-digit code), a subtotal formula over accounts, a formula
' over earlier subtotals, or a blank line. Edits flow from the controls into the DataView davCdx
' through Registra_EnGrid, are written back by a SqlDataAdapter in Grabar_BalGrl, and the grid is
' then reloaded from vwEfi by Exhibe_Grid. Printing loads a second copy of the rows, computes
' decRes from rubros 1–3, and fills every side's total on a BackgroundWorker before handing the
' view to the report form; the calculation keeps its working values in form fields, so saving,
' printing and grid selection check Bw1.IsBusy first.
#Region "IMPORTAMOS ESPACIOS PREDEFINIDOS"

Imports System.ComponentModel.BackgroundWorker
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
#End Region

Namespace TeldeLio
''' <summary>
''' Form that edits one layout row at a time: cmbOrd picks the order 000–999, and the controls
''' ending in 1 or 2 (cmbReg, txtCc, txtDes, cmbNum, txtFor) describe the first and second side of
''' that row.
''' </summary>
Public Class frmCnt_CrearBalGrlC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies the logo image shown in PicLogo when the form loads.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo

#Region " Declaración de variables "
    ''' <summary>
    ''' One SqlConnection per task. Each routine sets the connection string, opens the connection
    ''' and closes and disposes it when done. The only connections shared between routines are
    ''' cnnBDCntMay (Validar_Cuenta for Valida_Mayor) and cnnBDCntTot (Bw1_DoWork or Leer_Efi for
    ''' Busca_Tot).
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntAct As New SqlConnection
    Dim cnnBDCntPas As New SqlConnection
    Dim cnnBDCntCap As New SqlConnection
    Dim cnnBDCntCdxEfi As New SqlConnection
    Dim cnnBDCntTot As New SqlConnection
    Dim cnnBDCntMay As New SqlConnection
    Dim cnnBDCntRub As New SqlConnection

    '  Declaramos objetos para el Manejador de Datos
    Private dapCdx As New SqlDataAdapter
    ''' <summary>
    ''' dapCdx, dasCdx and davCdx hold the editable rows shown in the grid (table tblGrid); dapCdx
    ''' also receives the insert, update and delete commands built in Grabar_BalGrl.
    ''' </summary>
    Private cmdCdx As New SqlCommand
    Private dasCdx As New DataSet
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private strCdx As String

    Private cmdRub As New SqlCommand
    Private dasRub As New DataSet
    Private davRub As New DataView
    Private datRub As New DataTable
    Private strRub As String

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

    ''' <summary>
    ''' Separate copy of the same rows, loaded only for printing. Calcular_Resultados writes the
    ''' computed totals and names into this copy, so a print run does not alter the rows being
    ''' edited in dasCdx.
    ''' </summary>
    Private dapCdxEfi As New SqlDataAdapter
    Private cmdCdxEfi As New SqlCommand
    Private dasCdxEfi As New DataSet
    Private davCdxEfi As New DataView
    Private datCdxEfi As New DataTable
    Private strCdxEfi As String

    ''' <summary>
    ''' Catalog lookups through sp_Mayor, used both by Leer_Mayor (filling a description) and
    ''' Valida_Mayor (checking formula accounts).
    ''' </summary>
    Private dapMay As New SqlClient.SqlDataAdapter
    Private cmdMay As New SqlClient.SqlCommand
    Private dasMay As New DataSet
    Private davMay As New DataView
    Private datMay As New DataTable
    Private strMay As String

    ''' <summary>
    ''' Per-account totals returned by sp_BalGrlRubCta and read by Busca_Tot.
    ''' </summary>
    Private dapTot As New SqlClient.SqlDataAdapter
    Private dasTot As New DataSet
    Private cmdTot As New SqlClient.SqlCommand
    Private strTot As String
    Private davTot As New DataView
    Private datTot As New DataTable

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    Private frmImpCatalogo As New frmCnt_ImpReportes

    Private strClaveParametros As String

    Dim intMensaje As Integer
    Dim intI As Integer

    Dim respuesta As Object
    ''' <summary>
    ''' Message texts filled by Msg_Error; ValidaFormula1 and ValidaFormula2 show index 8 next to a
    ''' rejected formula.
    ''' </summary>
    Private MsgErr(10) As String
    ''' <summary>
    ''' True means the next save appends a new row; False means it overwrites the grid's current
    ''' row. Proceso_inicializar sets it to True and a grid click sets it to False.
    ''' </summary>
    Private bolNuevoCdx As Boolean
    Private intReg As Integer
    ''' <summary>
    ''' Account code handed to Leer_Mayor, taken from whichever account box just reached its full
    ''' length.
    ''' </summary>
    Private strCtaContab As String
    Private bolExisteMay As Boolean
    ''' <summary>
    ''' Sums of aTot1 and aTot2 over the grid rows, computed by Calcula_total.
    ''' </summary>
    Private decDebe As Decimal
    Private decHaber As Decimal

    Private strI As String
    ''' <summary>
    ''' decTot is the amount Busca_Tot returns for strCtaX; decRes is the result computed by
    ''' Calcular_decRes and added to certain totals during printing.
    ''' </summary>
    Private decTot As Decimal
    Private decRes As Decimal
    ''' <summary>
    ''' intJ, intL and intP are cursors for parsing formula text; intM is the sign (1 or -1) passed
    ''' to the stored procedure with each account.
    ''' </summary>
    Private intJ As Integer
    Private intM As Integer
    Private intL As Integer
    Private intP As Integer
    Private dr1 As DataRow
    Private dr2 As DataRow

    ''' <summary>
    ''' Values of the first side of the row currently being calculated, read from dasCdxEfi with
    ''' defaults when a column is null.
    ''' </summary>
    Private strCta1 As String
    Private strNom1 As String
    Private strTot1 As String

    Private strCta2 As String
    Private strNom2 As String
    Private strTot2 As String

    Private strCta As String
    Private strNom As String

    ''' <summary>
    ''' Account or subtotal number currently being looked up; shared by Validar_Cuenta,
    ''' Valida_Mayor, Calcular_Resultados and Busca_Tot.
    ''' </summary>
    Private strCtaX As String
    Private strNumX As String
    Private strReg1 As String
    Private strReg2 As String

    Private strNum1 As String
    Private strNum2 As String

    Private strFor As String
    Private strFor1 As String
    Private strFor2 As String

    Private strCtaMay As String
    Private strNomMay As String

    Private decSum As Decimal
    Private strSig As String
    Private strFiltro As String
    ''' <summary>
    ''' Subtotal amounts indexed by the side's two-digit number (00–99). Formula sides of type 1
    ''' store into it and type 2 sides read from it, so a type 2 side only sees subtotals from rows
    ''' calculated before it, or from the first side of the same row.
    ''' </summary>
    Private decSubTot(100) As Decimal
    Private decRub(3) As Decimal
    Private decRubro As Decimal
    Private decAct As Decimal
    Private decPas As Decimal
    Private decCap As Decimal
    ''' <summary>
    ''' intMax is the row count used as the progress bar maximum; intAnt keeps the order index of
    ''' the row being saved so the next order can be proposed.
    ''' </summary>
    Private intSubTot As Integer = 0
    Private intCRI As Integer
    Private intMax As Integer
    Private intAnt As Integer
    ''' <summary>
    ''' bolRegGrd says whether the current entry has enough data to be saved; bolExiste is the
    ''' result of formula account validation.
    ''' </summary>
    Private bolRegGrd As Boolean
    Private bolExiste As Boolean
    Private bolValFor As Boolean

    Private claRegSeg As New claseRegistraSeguridad

#End Region


    ''' <summary>
    ''' Startup order matters: Msg_Error fills the texts used by validation, and Cargar_Combos must
    ''' run before Proceso_inicializar because the latter sets SelectedIndex = 0 on combos that
    ''' would otherwise be empty and throw.
    ''' </summary>
    Private Sub frmCnt_CrearBalGrlC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Clears the shared account key so no value left by another form is taken as a selection.
        modCtaContab = ""
        strClaveParametros = "0001"
        Msg_Error()
        Cargar_Combos()
        Proceso_inicializar()
        Exhibe_Grid()
        If davCdx.Count > 0 Then
            grdCdx.Select(0)
        End If
        lblNomMes.Text = modNomMes
        ' Pads the operating month to two digits, e.g. "3" becomes "03", before it is passed to
        ' the stored procedures as @aMes.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        intAnt = 0
        ' Sets the print button tooltip to match the initial state of chkRep.
        Verificar_Reporte()
        cmbOrd.Focus()
    End Sub

    ''' <summary>
    ''' Toolbar buttons are identified by position: 2 clears the entry, 4 deletes the selected row,
    ''' 10 saves the entry and 12 prints.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2              '  Limpiar
                Proceso_inicializar()
                bolNuevoCdx = True
                tbaPrincipal.Buttons(4).Enabled = False
            Case 4              '  Borrar
                ' Deleting needs a current row in the grid.
                If grdCdx.CurrentRowIndex <> -1 Then
                    intMensaje = 1
                    Exhibe_mensaje()
                    If respuesta = vbYes Then
                        ' Delete only marks the row in the DataView. Grabar_BalGrl then sends the
                        ' DELETE by aCon, and Exhibe_Grid reloads the rows from the database.
                        davCdx.Delete(grdCdx.CurrentRowIndex)
                        Grabar_BalGrl()
                        Exhibe_Grid()
                        Proceso_inicializar()
                        If davCdx.Count > 0 Then
                            ' Moves the highlight to the last row; a failure to unselect the
                            ' previous index is ignored.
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
            Case 10              '  Grabar
                ' The calculation running on Bw1 uses the same form fields and grid, so saving
                ' waits until it has finished.
                If Bw1.IsBusy Then Exit Sub
                Beep()
                ' Remembers the current order index so that, after a save, cmbOrd can move to the
                ' next order.
                intAnt = cmbOrd.SelectedIndex
                ' A side makes the entry saveable when it is an account with a 4-digit code, or a
                ' formula type with a formula or description. Example: side 1 account "1101" and
                ' side 2 empty is saved.
                bolRegGrd = False
                Select Case cmbReg1.SelectedIndex
                    Case 0
                        If Len(txtCc1.Text) = 4 Then
                            bolRegGrd = True
                        End If
                    Case 1, 2
                        If Len(txtFor1.Text) > 0 Or Len(txtDes1.Text) > 0 Then
                            bolRegGrd = True
                        End If
                    Case 3
                        If cmbReg2.SelectedIndex = 3 Then
                            bolRegGrd = True
                        End If
                End Select
                Select Case cmbReg2.SelectedIndex
                    Case 0
                        If Len(txtCc2.Text) = 4 Then
                            bolRegGrd = True
                        End If
                    Case 1, 2
                        If Len(txtFor2.Text) > 0 Or Len(txtDes2.Text) > 0 Then
                            bolRegGrd = True
                        End If
                    Case 3
                        If cmbReg2.SelectedIndex = 3 Then
                            bolRegGrd = True
                        End If
                End Select
                bolValFor = False
                ' Formula checks run before anything is written. On failure ErrorProv marks the
                ' text box and the entry stays on screen unsaved.
                If Not ValidaFormula1() Then
                    Exit Sub
                End If
                If Not ValidaFormula2() Then
                    Exit Sub
                End If
                ' When both sides are accounts and both codes are empty, nothing is written but
                ' the entry is still cleared below; when the entry is not saveable, it is left
                ' untouched.
                If cmbReg1.SelectedIndex = 0 And cmbReg2.SelectedIndex = 0 And txtCc1.Text = "" And txtCc2.Text = "" Then
                ElseIf bolRegGrd Then
                    ' After the write the grid is reloaded so new rows get their aCon from the
                    ' database, which later updates and deletes use to find them.
                    Registra_EnGrid()
                    Grabar_BalGrl()
                    Exhibe_Grid()
                Else
                    Exit Sub
                End If
                Proceso_inicializar()
                If davCdx.Count > 0 Then
                    Try
                        grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                    Catch ex As Exception
                    End Try
                    grdCdx.CurrentRowIndex = davCdx.Count - 1
                    grdCdx.Select(davCdx.Count - 1)
                End If
                ' Proposes the next order number: saving at "007" (index 7) moves to "008", while
                ' saving at "999" stays at index 999.
                cmbOrd.SelectedIndex = Math.Min(intAnt + 1, cmbOrd.Items.Count - 1)
                cmbOrd.Focus()

            Case 12

                ' chkRep chooses between the computed report and a listing of the formulas.
                Select Case chkRep.Checked
                    Case False
                        If Bw1.IsBusy Then Exit Sub
                        Cursor.Current = Cursors.WaitCursor
                        Try
                            ' Sets the report number and dates read by the report form before it
                            ' is shown.
                            modRep = 14
                            modFecImp = Today.Date.ToShortDateString
                            modFecSta = (" ")
                            ' Cargar_Efi and Calcular_decRes must finish before the worker starts,
                            ' because Calcular_Resultados reads dasCdxEfi and decRes.
                            Cargar_Efi()
                            Calcular_decRes()


                            ' The grid briefly shows the print copy; Exhibe_Grid below binds it
                            ' back to the editable rows.
                            davCdxEfi = New DataView
                            davCdxEfi = dasCdxEfi.Tables("tblCdxEfi").DefaultView
                            grdCdx.DataSource = davCdxEfi

                            ' The progress bar maximum is the row count, matching the row index
                            ' that Bw1_DoWork reports.
                            intMax = davCdxEfi.Count
                            Parametros_ProgressBar()
                            btnCancelar.Visible = True
                            Bw1.WorkerReportsProgress = True
                            Bw1.WorkerSupportsCancellation = True
                            ' RunWorkerAsync returns at once, and the report is opened later in
                            ' Bw1_RunWorkerCompleted.
                            Bw1.RunWorkerAsync()

                            ' Runs while the worker is still calculating: the grid returns to the
                            ' saved rows, and the computed totals go only into dasCdxEfi.
                            Exhibe_Grid()
                            If grdCdx.CurrentRowIndex <> -1 Then
                                grdCdx.Select(0)
                            End If

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString)
                        End Try
                        ' The wait cursor only covers the synchronous loading above, not the
                        ' background calculation.
                        Cursor.Current = Cursors.Default


                    Case True
                        modRep = 63
                        modFecImp = Today.Date.ToShortDateString
                        modFecSta = (" ")
                        ' The formula listing prints the editable rows directly, with no
                        ' calculation.
                        modDataView = davCdx
                        frmImpCatalogo.ShowDialog()
                        strTipo = "R"
                        strActividad = "Reporte: Estado de Situación Financiera fórmulas "
                        ' Records the print through Registra_seguridad using strTipo and
                        ' strActividad.
                        Registra_seguridad()

                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Opens the account lookup with modBalRes = 1. The chosen key and name come back in
    ''' modClaveCnt and modNomCta, and an empty key means nothing was chosen.
    ''' </summary>
    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        modBalRes = 1
        Dim frmConsultarMayores As New frmCnt_ConsultarMayores
        frmConsultarMayores.ShowDialog()
        frmConsultarMayores.Dispose()
        If modClaveCnt = "" Then
            txtCc1.Focus()
        Else
            ' Setting the code can trigger the TextChanged lookup, which fills the description
            ' itself; the next assignment then replaces it with the name from the dialog.
            txtCc1.Text = modClaveCnt
            txtDes1.Text = modNomCta
        End If
    End Sub

    ''' <summary>
    ''' Same account lookup as the first side, but filling the second side's code and description.
    ''' </summary>
    Private Sub cmCatMay2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmCatMay2.Click
        modBalRes = 1
        Dim frmConsultarMayores As New frmCnt_ConsultarMayores
        frmConsultarMayores.ShowDialog()
        frmConsultarMayores.Dispose()
        If modClaveCnt = "" Then
            txtCc2.Focus()
        Else
            txtCc2.Text = modClaveCnt
            txtDes2.Text = modNomCta
        End If
    End Sub

    ''' <summary>
    ''' Adapts the first side's controls to its type: 0 account, 1 and 2 formulas, 3 blank line.
    ''' Because this handler clears the side's texts, code that loads a row must set the type before
    ''' the texts.
    ''' </summary>
    Private Sub cmbReg1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReg1.SelectedIndexChanged
        Select Case cmbReg1.SelectedIndex
            Case 0  '  Cuenta
                txtCc1.Enabled = True
                txtDes1.Enabled = True

                txtCc1.Text = ""
                txtDes1.Text = ""

                ' An account side has no subtotal number or formula, so they are reset to "00" and
                ' empty and then locked.
                cmbNum1.SelectedIndex = 0
                txtFor1.Text = ""
                cmbNum1.Enabled = False
                txtFor1.Enabled = False
            ' Formula types keep txtFor1 text, so switching between types 1 and 2 does not lose
            ' the formula; the account code is locked while the description stays editable as a
            ' caption.
            Case 1, 2   '  Subtotal

                txtCc1.Enabled = True
                txtDes1.Enabled = True

                txtCc1.Text = ""
                txtDes1.Text = ""

                txtCc1.Enabled = False
                txtDes1.Enabled = True
                cmbNum1.Enabled = True
                txtFor1.Enabled = True

                cmbNum1.SelectedIndex = 0
            ' A blank line clears every field of the side and disables them all.
            Case 3  '  Espacio
                txtCc1.Enabled = True
                txtDes1.Enabled = True
                cmbNum1.Enabled = True
                txtFor1.Enabled = True

                txtCc1.Text = ""
                txtDes1.Text = ""
                cmbNum1.SelectedIndex = 0
                txtFor1.Text = ""

                txtCc1.Enabled = False
                txtDes1.Enabled = False
                cmbNum1.Enabled = False
                txtFor1.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Same rules as cmbReg1_SelectedIndexChanged, applied to the second side's controls.
    ''' </summary>
    Private Sub cmbReg2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReg2.SelectedIndexChanged
        Select Case cmbReg2.SelectedIndex
            Case 0  '  Cuenta
                txtCc2.Enabled = True
                txtDes2.Enabled = True

                txtCc2.Text = ""
                txtDes2.Text = ""

                cmbNum2.Enabled = False
                txtFor2.Enabled = False

                cmbNum2.SelectedIndex = 0
                txtFor2.Text = ""
                cmbNum2.Enabled = False
                txtFor2.Enabled = False
            Case 1, 2   '  Subtotal
                txtCc2.Enabled = True
                txtDes2.Enabled = True

                txtCc2.Text = ""
                txtDes2.Text = ""

                txtCc2.Enabled = False
                txtDes2.Enabled = True
                cmbNum2.Enabled = True
                txtFor2.Enabled = True

                cmbNum2.SelectedIndex = 0
            Case 3  '  Espacio
                txtCc2.Enabled = True
                txtDes2.Enabled = True
                cmbNum2.Enabled = True
                txtFor2.Enabled = True

                txtCc2.Text = ""
                txtDes2.Text = ""
                cmbNum2.SelectedIndex = 0
                txtFor2.Text = ""

                txtCc2.Enabled = False
                txtDes2.Enabled = False
                cmbNum2.Enabled = False
                txtFor2.Enabled = False
        End Select
    End Sub

#Region " Búsqueda de la cuenta en cnnexion a BD."

    ''' <summary>
    ''' When the code reaches MaxLength, looks it up in the catalog. A found account fills and locks
    ''' the description; an unknown code leaves the description editable.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            Leer_Mayor()
            If bolExisteMay = True Then
                txtDes1.Text = strNomMay.TrimEnd
                txtDes1.Enabled = False
            End If
            txtCc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down moves to the description only once the code has 4 digits; otherwise focus
    ''' stays on the code.
    ''' </summary>
    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtDes1.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swallows Enter, Tab and Escape characters and lets through only digits and control
    ''' characters such as Backspace, so typing "11a1" gives "111".
    ''' </summary>
    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Catalog lookup for the second side, with the same behavior as txtCc1_TextChanged.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            strCtaContab = txtCc2.Text
            Leer_Mayor()
            If bolExisteMay = True Then
                txtDes2.Text = strNomMay.TrimEnd
                txtDes2.Enabled = False
            End If
            txtCc2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same navigation rule as txtCc1_KeyDown for the second side.
    ''' </summary>
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc2.Text) = 4 Then
                txtDes2.Focus()
            Else
                txtCc2.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same digit-only filter as txtCc1_KeyPress for the second side.
    ''' </summary>
    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Handles both Click and DoubleClick. It copies the current row into the controls and switches
    ''' the form to editing that row.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If Bw1.IsBusy Then Exit Sub
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        ' Each field is read inside its own Try, so a null or out-of-range value falls back to an
        ' empty text or index 0 instead of stopping the load.
        If Val(davCdx.Count) > 0 Then   '  Mostramos los datos en los controles correspondientes

            Try
                ' aOrd "005" becomes index 5, since cmbOrd item n is n written with three digits.
                cmbOrd.SelectedIndex = davCdx(grdCdx.CurrentRowIndex).Item("aOrd")
            Catch ex As Exception
                cmbOrd.SelectedIndex = 0
            End Try
            Try
                ' The type is set before the code and description because the type's change
                ' handler clears them.
                cmbReg1.SelectedIndex = davCdx(grdCdx.CurrentRowIndex).Item("aReg1")
            Catch ex As Exception
                cmbReg1.SelectedIndex = 0
            End Try
            Try
                ' A full-length code fires TextChanged and a catalog lookup; the description
                ' assigned next replaces the catalog name with the stored one.
                txtCc1.Text = davCdx(grdCdx.CurrentRowIndex).Item("aCta1").ToString()
            Catch ex As Exception
                txtCc1.Text = ""
            End Try
            Try
                txtDes1.Text = davCdx(grdCdx.CurrentRowIndex).Item("aNom1").ToString.TrimEnd
            Catch ex As Exception
                txtDes1.Text = ""
            End Try
            Try
                ' aNum1 "07" becomes index 7, since cmbNum1 holds "00" to "99".
                cmbNum1.SelectedIndex = davCdx(grdCdx.CurrentRowIndex).Item("aNum1")
            Catch ex As Exception
                cmbNum1.SelectedIndex = 0
            End Try
            Try
                txtFor1.Text = davCdx(grdCdx.CurrentRowIndex).Item("aFor1").ToString.Trim
            Catch ex As Exception
                txtFor1.Text = ""
            End Try
            Try
                cmbReg2.SelectedIndex = davCdx(grdCdx.CurrentRowIndex).Item("aReg2")
            Catch ex As Exception
                cmbReg2.SelectedIndex = 0
            End Try
            Try
                txtCc2.Text = davCdx(grdCdx.CurrentRowIndex).Item("aCta2").ToString()
            Catch ex As Exception
                txtCc2.Text = ""
            End Try
            Try
                txtDes2.Text = davCdx(grdCdx.CurrentRowIndex).Item("aNom2").ToString.TrimEnd
            Catch ex As Exception
                txtDes2.Text = ""
            End Try
            Try
                cmbNum2.SelectedIndex = davCdx(grdCdx.CurrentRowIndex).Item("aNum2")
            Catch ex As Exception
                cmbNum2.SelectedIndex = 0
            End Try
            Try
                txtFor2.Text = davCdx(grdCdx.CurrentRowIndex).Item("aFor2").ToString.Trim
            Catch ex As Exception
                txtFor2.Text = ""
            End Try
            grdCdx.Select(grdCdx.CurrentRowIndex)
            ' From here a save overwrites this row rather than adding one.
            bolNuevoCdx = False
            tbaPrincipal.Buttons(4).Enabled = True
            cmbOrd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Returns every control to an empty account entry and prepares the next save to add a row.
    ''' Changing the type index to 0 runs the type handlers, which re-enable the account controls.
    ''' </summary>
    Private Sub Proceso_inicializar()
        chkRep.Checked = False

        strCtaContab = ""

        cmbOrd.SelectedIndex = 0
        cmbReg1.SelectedIndex = 0
        txtCc1.Text = ""
        txtDes1.Text = ""
        cmbNum1.SelectedIndex = 0
        txtFor1.Text = ""
        cmbReg2.SelectedIndex = 0
        txtCc2.Text = ""
        txtDes2.Text = ""
        cmbNum2.SelectedIndex = 0
        txtFor2.Text = ""

        bolNuevoCdx = True
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    ''' <summary>
    ''' Reloads every row from vwEfi in aOrd order into tblGrid and rebinds davCdx and the grid; the
    ''' row count shown and the print button follow the result.
    ''' </summary>
    Private Sub Exhibe_Grid()            '  Exibe los registros en el Grid
        '  Cargamos la grilla..Tabla  Via crucis,Nombre del grid
        Try
            ' Empties the DataSet first so Fill does not add to the rows of the previous load.
            dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx = "SELECT * FROM vwEfi ORDER BY aOrd"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCnt)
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

        ' Printing is only enabled when there is at least one row.
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(12).Enabled = True
        Else
            tbaPrincipal.Buttons(12).Enabled = False
        End If
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Looks up strCtaContab through sp_Mayor and sets bolExisteMay and strNomMay from the first
    ''' row returned. When no row comes back, Rows(0) throws inside the inner Try and bolExisteMay
    ''' simply stays False; other errors are shown in a message box.
    ''' </summary>
    Private Sub Leer_Mayor()
        bolExisteMay = False
        Try
            cnnBDCntMay.ConnectionString = modstrcnnBDCnt
            cnnBDCntMay.Open()

            strMay = "EXEC sp_Mayor @aCta"

            dapMay.SelectCommand = New SqlClient.SqlCommand(strMay, cnnBDCntMay)
            dapMay.SelectCommand.Parameters.AddWithValue("@aCta", PreparaStr(strCtaContab))
            dasMay = New DataSet()
            dapMay.Fill(dasMay, "CtaMay")
            datMay = dasMay.Tables("CtaMay")
            If Not dasMay Is Nothing Then
                Try
                    dr1 = dasMay.Tables("CtaMay").Rows(0)
                    strNomMay = dr1("aNom")
                    bolExisteMay = True
                Catch ex As System.Exception
                End Try
            End If
        Catch ex As System.Exception
            MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMay.Dispose()
            dasMay.Dispose()
            datMay.Dispose()
            cnnBDCntMay.Close()
            cnnBDCntMay.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the control values into davCdx, either as a new row or over the grid's current row.
    ''' aOrd and aNum store the item text ("005", "07"), while aReg stores the index. Totals are
    ''' stored as 0 because amounts are only computed on the print copy.
    ''' </summary>
    Private Sub Registra_EnGrid()
        If bolNuevoCdx = True Then
            Try
                ' AddNew followed by EndEdit commits the row to the table as Added, so the adapter
                ' later inserts it.
                Dim drwCdx As DataRowView = davCdx.AddNew  '  Crear una nueva fila
                drwCdx.BeginEdit()
                drwCdx("aOrd") = cmbOrd.SelectedItem
                drwCdx("aReg1") = cmbReg1.SelectedIndex
                drwCdx("aCta1") = txtCc1.Text
                drwCdx("aNom1") = txtDes1.Text.TrimEnd
                drwCdx("aNum1") = cmbNum1.SelectedItem
                drwCdx("aFor1") = txtFor1.Text.Trim
                drwCdx("aTot1") = 0
                drwCdx("aReg2") = cmbReg2.SelectedIndex
                drwCdx("aCta2") = txtCc2.Text
                drwCdx("aNom2") = txtDes2.Text.TrimEnd
                drwCdx("aNum2") = cmbNum2.SelectedItem
                drwCdx("aFor2") = txtFor2.Text.Trim
                drwCdx("aTot2") = 0
                drwCdx.EndEdit()
            Catch err As Exception
                MessageBox.Show(err.Message.ToString)
            End Try
        Else
            Try
                ' Editing the current row marks it Modified, so the adapter later updates it by
                ' aCon.
                davCdx(grdCdx.CurrentRowIndex)("aOrd") = cmbOrd.SelectedItem
                davCdx(grdCdx.CurrentRowIndex)("aReg1") = cmbReg1.SelectedIndex
                davCdx(grdCdx.CurrentRowIndex)("aCta1") = txtCc1.Text
                davCdx(grdCdx.CurrentRowIndex)("aNom1") = txtDes1.Text.TrimEnd
                davCdx(grdCdx.CurrentRowIndex)("aNum1") = cmbNum1.SelectedItem
                davCdx(grdCdx.CurrentRowIndex)("aFor1") = txtFor1.Text.Trim
                davCdx(grdCdx.CurrentRowIndex)("aTot1") = 0
                davCdx(grdCdx.CurrentRowIndex)("aReg2") = cmbReg2.SelectedIndex
                davCdx(grdCdx.CurrentRowIndex)("aCta2") = txtCc2.Text
                davCdx(grdCdx.CurrentRowIndex)("aNom2") = txtDes2.Text.TrimEnd
                davCdx(grdCdx.CurrentRowIndex)("aNum2") = cmbNum2.SelectedItem
                davCdx(grdCdx.CurrentRowIndex)("aFor2") = txtFor2.Text.Trim
                davCdx(grdCdx.CurrentRowIndex)("aTot2") = 0
            Catch err As Exception
                MessageBox.Show(err.Message.ToString)
            End Try
        End If
        Calcula_total()
    End Sub

    ''' <summary>
    ''' Sums aTot1 and aTot2 into decDebe and decHaber by moving the grid's current row from the
    ''' first row onward, and ends by placing the current row on the last row.
    ''' </summary>
    Private Sub Calcula_total()
        decDebe = 0
        decHaber = 0
        intReg = davCdx.Count.ToString
        grdCdx.CurrentRowIndex = 0
        For intI = 1 To intReg
            decDebe = decDebe + CDec(davCdx(grdCdx.CurrentRowIndex)("aTot1"))
            decHaber = decHaber + CDec(davCdx(grdCdx.CurrentRowIndex)("aTot2"))
            grdCdx.CurrentRowIndex = intI
        Next
        grdCdx.CurrentRowIndex = intReg - 1
    End Sub

    ''' <summary>
    ''' Builds the insert, update and delete commands on every call and lets dapCdx.Update apply
    ''' each pending change in the table: Added rows are inserted, Modified rows updated by aCon and
    ''' Deleted rows deleted by aCon. Errors are shown, and the caller reloads the grid afterward.
    ''' </summary>
    Private Sub Grabar_BalGrl()
        Try
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()

            ' ********************************************************************************
            ' Declaramos el comando de inserción
            ' ********************************************************************************
            Dim cmdCdxIns As SqlCommand
            cmdCdxIns = New SqlClient.SqlCommand("INSERT CntEfi (CntEfi_Ord,CntEfi_Reg1,CntEfi_Cta1,CntEfi_Nom1,CntEfi_Num1,CntEfi_For1,CntEfi_Tot1,CntEfi_Reg2,CntEfi_Cta2,CntEfi_Nom2,CntEfi_Num2,CntEfi_For2,CntEfi_Tot2) values (@aOrd,@aReg1,@aCta1,@aNom1,@aNum1,@aFor1,@aTot1,@aReg2,@aCta2,@aNom2,@aNum2,@aFor2,@aTot2)")
            ' The fourth argument maps each parameter to the DataRow column of the same name, so
            ' every changed row supplies its own values; sizes are 3 for order, 1 for type, 4 for
            ' account, 2 for subtotal number and 200 for formula.
            cmdCdxIns.Parameters.Add("@aOrd", SqlDbType.Char, 3, "aOrd")
            cmdCdxIns.Parameters.Add("@aReg1", SqlDbType.Char, 1, "aReg1")
            cmdCdxIns.Parameters.Add("@aCta1", SqlDbType.Char, 4, "aCta1")
            cmdCdxIns.Parameters.Add("@aNom1", SqlDbType.Char, 100, "aNom1")
            cmdCdxIns.Parameters.Add("@aNum1", SqlDbType.Char, 2, "aNum1")
            cmdCdxIns.Parameters.Add("@aFor1", SqlDbType.Char, 200, "aFor1")
            cmdCdxIns.Parameters.Add("@aTot1", SqlDbType.Decimal, 9, "aTot1")
            cmdCdxIns.Parameters.Add("@aReg2", SqlDbType.Char, 1, "aReg2")
            cmdCdxIns.Parameters.Add("@aCta2", SqlDbType.Char, 4, "aCta2")
            cmdCdxIns.Parameters.Add("@aNom2", SqlDbType.Char, 100, "aNom2")
            cmdCdxIns.Parameters.Add("@aNum2", SqlDbType.Char, 2, "aNum2")
            cmdCdxIns.Parameters.Add("@aFor2", SqlDbType.Char, 200, "aFor2")
            cmdCdxIns.Parameters.Add("@aTot2", SqlDbType.Decimal, 9, "aTot2")
            cmdCdxIns.Connection = cnnBDCntCdx
            dapCdx.InsertCommand = cmdCdxIns

            ' ********************************************************************************
            ' Declaramos el comando de actualización
            ' ********************************************************************************

            Dim cmdCdxUpd As SqlClient.SqlCommand
            cmdCdxUpd = New SqlClient.SqlCommand("Update CntEfi Set " & _
                                                 "CntEfi_Ord = @aOrd, CntEfi_Reg1 = @aReg1, CntEfi_Cta1 = @aCta1, " & _
                                                 "CntEfi_Nom1 = @aNom1, CntEfi_Num1 = @aNum1, CntEfi_For1 = @aFor1, " & _
                                                 "CntEfi_Tot1 = @aTot1, CntEfi_Reg2 = @aReg2, CntEfi_Cta2 = @aCta2, " & _
                                                 "CntEfi_Nom2 = @aNom2, CntEfi_Num2 = @aNum2, CntEfi_For2 = @aFor2, " & _
                                                 "CntEfi_Tot2 = @aTot2 " & _
                                                 "Where CntEfi_Con=@aCon")
            ' aCon is the row key read from vwEfi; rows added since the last reload have none,
            ' which is why saves are followed by Exhibe_Grid.
            cmdCdxUpd.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdCdxUpd.Parameters.Add("@aOrd", SqlDbType.Char, 3, "aOrd")
            cmdCdxUpd.Parameters.Add("@aReg1", SqlDbType.Char, 1, "aReg1")
            cmdCdxUpd.Parameters.Add("@aCta1", SqlDbType.Char, 4, "aCta1")
            cmdCdxUpd.Parameters.Add("@aNom1", SqlDbType.Char, 100, "aNom1")
            cmdCdxUpd.Parameters.Add("@aNum1", SqlDbType.Char, 2, "aNum1")
            cmdCdxUpd.Parameters.Add("@aFor1", SqlDbType.Char, 200, "aFor1")
            cmdCdxUpd.Parameters.Add("@aTot1", SqlDbType.Decimal, 9, "aTot1")
            cmdCdxUpd.Parameters.Add("@aReg2", SqlDbType.Char, 1, "aReg2")
            cmdCdxUpd.Parameters.Add("@aCta2", SqlDbType.Char, 4, "aCta2")
            cmdCdxUpd.Parameters.Add("@aNom2", SqlDbType.Char, 100, "aNom2")
            cmdCdxUpd.Parameters.Add("@aNum2", SqlDbType.Char, 2, "aNum2")
            cmdCdxUpd.Parameters.Add("@aFor2", SqlDbType.Char, 200, "aFor2")
            cmdCdxUpd.Parameters.Add("@aTot2", SqlDbType.Decimal, 9, "aTot2")
            cmdCdxUpd.Connection = cnnBDCntCdx
            dapCdx.UpdateCommand = cmdCdxUpd

            ' ********************************************************************************
            ' Declaramos el comando de borrado
            ' ********************************************************************************
            Dim cmdCdxDel As SqlClient.SqlCommand
            cmdCdxDel = New SqlClient.SqlCommand("Delete CntEfi Where CntEfi_Con=@aCon")
            cmdCdxDel.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdCdxDel.Connection = cnnBDCntCdx
            dapCdx.DeleteCommand = cmdCdxDel

            ' ********************************************************************************
            ' Actualizamos el origen de datos
            ' ********************************************************************************
            dapCdx.Update(dasCdx, "TblGrid")

        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
        cmbOrd.Focus()
    End Sub

    ''' <summary>
    ''' Runs strDatos as a non-query on its own connection; the caller must set strDatos first.
    ''' </summary>
    Private Sub Actualiza_Datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

#Region " Funciones y Rutinas"

    ''' <summary>
    ''' Turns a blank string into a SQL NULL and trims anything else: "  " gives DBNull and " 1101 "
    ''' gives "1101". Busca_Tot also passes the Integer sign, which arrives here as "1" or "-1".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        '  Valor para un parámetro de SQL: nulo si está vacío
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Fills the message table; the index of each text is what ValidaFormula1 and ValidaFormula2
    ''' rely on.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"   '  Mensaje No 1
        MsgErr(1) = "No se permite la comilla"      '  Mensaje No 2
        MsgErr(2) = "Sólo números"           '  Mensaje No 3
        MsgErr(3) = "Sólo letras"           '  Mensaje No 4
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
        MsgErr(8) = "Error en fórmula"
        MsgErr(9) = "Está al máximo de registros"
    End Sub

#End Region

    ''' <summary>
    ''' Only a non-empty formula of type 1 (accounts) is checked; other types and empty formulas
    ''' pass. It clears or sets the ErrorProv message on txtFor1 according to the result.
    ''' </summary>
    Private Function ValidaFormula1() As Boolean
        If cmbReg1.SelectedIndex <> 1 Then
            Return True
        End If
        If Len(txtFor1.Text) = 0 Then
            Return True
        End If
        strFor = txtFor1.Text.Trim
        Validar_Cuenta()
        If bolExiste = True Then
            ErrorProv.SetError(txtFor1, "")
            Return True
        Else
            Beep()
            ErrorProv.SetError(txtFor1, MsgErr(8))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same check as ValidaFormula1 for the second side's formula.
    ''' </summary>
    Private Function ValidaFormula2() As Boolean
        If cmbReg2.SelectedIndex <> 1 Then
            Return True
        End If
        If Len(txtFor2.Text) = 0 Then
            Return True
        End If
        strFor = txtFor2.Text.Trim
        Validar_Cuenta()
        If bolExiste = True Then
            ErrorProv.SetError(txtFor2, "")
            Return True
        Else
            Beep()
            ErrorProv.SetError(txtFor2, MsgErr(8))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Splits strFor at each "+" or "-" and requires every piece, trimmed, to be a 4-character
    ''' account that sp_Mayor finds. It stops at the first bad piece, leaving bolExiste False. It
    ''' opens cnnBDCntMay here and Valida_Mayor reuses that open connection.
    ''' </summary>
    Private Sub Validar_Cuenta()

        bolExiste = True
        intL = Len(strFor.Trim)
        decSum = 0
        intP = 1

        cnnBDCntMay.ConnectionString = modstrcnnBDCnt
        cnnBDCntMay.Open()

        For intJ = 1 To intL

            ' Example "1101 + 1102-2101": the sign at position 6 ends "1101 " (trimmed to "1101"),
            ' the sign at 12 ends " 1102", and the last character closes "2101". A leading sign
            ' gives an empty piece and a trailing sign makes the last piece 5 characters, so both
            ' are rejected.
            If Mid(strFor.Trim, intJ, 1) = "+" Or Mid(strFor.Trim, intJ, 1) = "-" Or intJ = intL Then
                If intJ = intL Then
                    strCtaX = Mid(strFor, intP, intJ - intP + 1).Trim
                Else
                    strCtaX = Mid(strFor, intP, intJ - intP).Trim
                End If
                intP = intJ + 1
                ' Any piece not exactly 4 characters long, such as "110", rejects the formula
                ' without a lookup.
                Select Case Len(strCtaX)        '  Validamos la Cta

                    Case 4

                        Valida_Mayor()
                        If bolExiste = False Then
                            Exit For
                        End If

                    Case Else
                        bolExiste = False
                        Exit For
                End Select
            End If
        Next

        cnnBDCntMay.Close()
        cnnBDCntMay.Dispose()
    End Sub

    ''' <summary>
    ''' Checks strCtaX against sp_Mayor on the connection Validar_Cuenta already opened, and leaves
    ''' that connection open. bolExiste is True only when a row with aNom comes back.
    ''' </summary>
    Private Sub Valida_Mayor()
        bolExiste = False
        Try
            strMay = "EXEC sp_Mayor @aCta"

            dapMay.SelectCommand = New SqlClient.SqlCommand(strMay, cnnBDCntMay)
            dapMay.SelectCommand.Parameters.AddWithValue("@aCta", PreparaStr(strCtaX))
            dasMay = New DataSet()
            dapMay.Fill(dasMay, "CtaMay")
            datMay = dasMay.Tables("CtaMay")
            If Not dasMay Is Nothing Then
                Try
                    dr1 = dasMay.Tables("CtaMay").Rows(0)
                    strNomMay = dr1("aNom")
                    bolExiste = True
                Catch ex As System.Exception
                    bolExiste = False
                End Try
            End If
        Catch ex As System.Exception
            MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMay.Dispose()
            dasMay.Dispose()
            datMay.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Efi()
    End Sub

    ''' <summary>
    ''' Loads a fresh copy of the rows, in aOrd order, into tblCdxEfi for printing, separate from
    ''' the grid's tblGrid.
    ''' </summary>
    Private Sub Cargar_Efi()           '  Exibe los registros en el Grid
        '  Cargamos la grilla..Tabla  cruecis,Nombre del grid
        Try
            dasCdxEfi.Clear()
            cnnBDCntCdxEfi.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxEfi.Open()
            strCdxEfi = "SELECT * FROM vwEfi ORDER BY aOrd"
            dapCdxEfi.SelectCommand = New SqlClient.SqlCommand(strCdxEfi, cnnBDCntCdxEfi)
            dapCdxEfi.Fill(dasCdxEfi, "tblCdxEfi")
            davCdxEfi = New DataView
            davCdxEfi = dasCdxEfi.Tables("tblCdxEfi").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxEfi.Dispose()
            cnnBDCntCdxEfi.Close()
            cnnBDCntCdxEfi.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Synchronous form of the loop in Bw1_DoWork: opens cnnBDCntTot, which Busca_Tot needs, then
    ''' calculates every row of the print copy.
    ''' </summary>
    Private Sub Leer_Efi()
        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()
        '  Máximo de 100 subtotales
        For intI = 0 To davCdxEfi.Count - 1
            Calcular_Resultados()
        Next
        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()

        For intI = 0 To davCdxEfi.Count - 1
        Next
    End Sub

    ''' <summary>
    ''' Computes both sides of row intI of tblCdxEfi, writing totals and names into that row. Rows
    ''' are taken from the table in aOrd order as loaded. It depends on decRes being ready and on
    ''' cnnBDCntTot being open for Busca_Tot.
    ''' </summary>
    Private Sub Calcular_Resultados()
        Try
            dr1 = dasCdxEfi.Tables("tblCdxEfi").Rows(intI)
            ' A null column fails the conversion to String, so each value falls back to a default
            ' such as "0", "0000" or "00".
            Try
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
            Try
                strReg2 = dr1("aReg2")
            Catch ex As Exception
                strReg2 = "0"
            End Try
            Try
                strCta2 = dr1("aCta2")
            Catch ex As Exception
                strCta2 = "0000"
            End Try
            Try
                strNum2 = dr1("aNum2")
            Catch ex As Exception
                strNum2 = "00"
            End Try
            Try
                strFor2 = dr1("aFor2")
            Catch ex As Exception
                strFor2 = "0"
            End Try
            '  Cuenta 1
            Select Case Val(strReg1)
                Case 0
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
                            ' The account equal to the first four characters of modCtaRes shows
                            ' decRes instead of its own total.
                            If strCtaX = Mid(modCtaRes, 1, 4).Trim Then
                                dr1("aTot1") = decRes
                            Else
                                dr1("aTot1") = decTot
                            End If
                            dr1("aNom1") = strNom
                    End Select
                Case 1
                    ' Spaces are removed, and the formula is read in fixed 5-character steps of
                    ' account plus sign. "1101+1102-1103" has length 14, so intL = (14-4)/5+1 = 3,
                    ' with accounts at positions 1, 6 and 11 and signs at 5 and 10.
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
                        ' The account's first character picks the sign sent to the procedure; any
                        ' other first character keeps the sign left by the previous lookup.
                        Select Case Mid(strCtaX, 1, 1)
                            Case 1
                                intM = 1
                            Case 2, 3
                                intM = -1
                        End Select
                        Busca_Tot()
                        If strSig = "-" Then    '  Restamos
                            decSum = decSum - decTot
                        Else                    '  Sumamos
                            decSum = decSum + decTot
                        End If
                    Next
                    ' When the last account of the formula starts with "3", decRes is added. With
                    ' a sum of 500 and decRes 100, 600 goes to the total and to the subtotal slot.
                    If Mid(strCtaX, 1, 1) = "3" Then
                        dr1("aTot1") = decSum + decRes
                        ' The side's number picks the slot: aNum1 "07" stores into decSubTot(7)
                        ' for later type 2 formulas.
                        decSubTot(Val(strNum1)) = decSum + decRes
                    Else
                        dr1("aTot1") = decSum
                        decSubTot(Val(strNum1)) = decSum
                    End If
                Case 2
                    ' Subtotal formula read in 3-character steps with spaces kept: "01+02-03" has
                    ' length 8, so intL = Fix(7/3+1) = 3, with numbers at 1, 4 and 7 and signs at
                    ' 3 and 6. With slots 1, 2 and 3 holding 500, 200 and 50, the result is 650.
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
                        If strSig = "-" Then    '  Restamos
                            decSum = decSum - decSubTot(Val(strNumX))
                        Else                    '  Sumamos
                            decSum = decSum + decSubTot(Val(strNumX))
                        End If

                    Next
                    dr1("aTot1") = decSum
                ' Blank line: the side's fields are emptied so the report prints nothing there.
                Case 3
                    dr1("aReg1") = "3"
                    dr1("aCta1") = ""
                    dr1("aNom1") = ""
                    dr1("aNum1") = ""
                    dr1("aFor1") = ""
            End Select
            '  Cuenta 2
            Select Case Val(strReg2)
                Case 0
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
                            If strCtaX = Mid(modCtaRes, 1, 4).Trim Then
                                dr1("aTot2") = decRes
                            Else
                                dr1("aTot2") = decTot
                            End If
                            dr1("aNom2") = strNom
                    End Select
                Case 1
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
                        If strSig = "-" Then    '  Restamos
                            decSum = decSum - decTot
                        Else                    '  Sumamos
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
                        If strSig = "-" Then    '  Restamos
                            decSum = decSum - decSubTot(Val(strNumX))
                        Else                    '  Sumamos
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

        Catch ex As Exception
            ' A failure shows its message and leaves the rest of this row as it was; the calling
            ' loop continues with the next row.
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Asks sp_BalGrlRubCta for the total of strCtaX in month modMesOpe with sign intM, and reads
    ''' aCta, aNom and aTot from the first row. It runs on cnnBDCntTot, which the caller must have
    ''' opened.
    ''' </summary>
    Private Sub Busca_Tot()
        Try
            dasTot.Clear()
            strTot = "EXEC sp_BalGrlRubCta @aCta, @aMes, @aSig"
            dapTot.SelectCommand = New SqlClient.SqlCommand(strTot, cnnBDCntTot)
            dapTot.SelectCommand.Parameters.AddWithValue("@aCta", PreparaStr(strCtaX))
            dapTot.SelectCommand.Parameters.AddWithValue("@aMes", PreparaStr(modMesOpe))
            dapTot.SelectCommand.Parameters.AddWithValue("@aSig", PreparaStr(intM))
            dapTot.Fill(dasTot, "tblTot")
            ' Rows(0) throws when the procedure returns no row. The error is shown, and decTot and
            ' strNom stay at 0 and empty.
            decTot = 0
            strNom = ""
            dr2 = dasTot.Tables("tblTot").Rows(0)
            strCta = dr2("aCta")
            strNom = dr2("aNom")
            decTot = dr2("aTot")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapTot.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' decRes is rubro 1 minus the sum of rubros 2 and 3: with 1000, 600 and 300 it is 100. The
    ''' three sums must be loaded before the subtraction.
    ''' </summary>
    Private Sub Calcular_decRes()
        Exhibe_Activo()
        Exhibe_Pasivo()
        Exhibe_Capital()
        decRes = decAct - (decPas + decCap)
    End Sub

    ''' <summary>
    ''' Runs strRub as a scalar query into decRubro; the caller must set strRub, and a DBNull result
    ''' fails the conversion and is reported in the message box.
    ''' </summary>
    Private Sub Calcular_Rubro()
        Try
            cnnBDCntRub.ConnectionString = modstrcnnBDCnt
            cnnBDCntRub.Open()
            cmdRub = New SqlClient.SqlCommand(strRub, cnnBDCntRub)
            decRubro = cmdRub.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRub.Dispose()
            cnnBDCntRub.Close()
            cnnBDCntRub.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads rubro "1" for the operating month with sign "1", then sums its aTot column into
    ''' decAct.
    ''' </summary>
    Private Sub Exhibe_Activo()           '  Exibe los registros en el Grid
        '  Cargamos la grilla..Tabla  cruecis,Nombre del grid
        Try
            dasAct.Clear()
            cnnBDCntAct.ConnectionString = modstrcnnBDCnt
            cnnBDCntAct.Open()
            strAct = "EXEC sp_BalGrlRub @aRub, @aMes, @aSig"
            dapAct.SelectCommand = New SqlClient.SqlCommand(strAct, cnnBDCntAct)
            dapAct.SelectCommand.Parameters.AddWithValue("@aRub", PreparaStr("1"))
            dapAct.SelectCommand.Parameters.AddWithValue("@aMes", PreparaStr(modMesOpe))
            dapAct.SelectCommand.Parameters.AddWithValue("@aSig", PreparaStr("1"))
            dapAct.Fill(dasAct, "tblAct")
            datAct = dasAct.Tables("tblAct")
            davAct = New DataView
            davAct = dasAct.Tables("tblAct").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapAct.Dispose()
            cnnBDCntAct.Close()
            cnnBDCntAct.Dispose()
        End Try
        Try
            ' Compute returns DBNull when there are no rows; the conversion to Decimal then fails
            ' and the Catch sets 0.
            decAct = datAct.Compute("SUM(aTot)", "")
        Catch ex As Exception
            decAct = 0
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Exhibe_Activo for rubro "2" with sign "-1", summed into decPas.
    ''' </summary>
    Private Sub Exhibe_Pasivo()           '  Exibe los registros en el Grid
        '  Cargamos la grilla..Tabla  cruecis,Nombre del grid
        Try
            dasPas.Clear()
            cnnBDCntPas.ConnectionString = modstrcnnBDCnt
            cnnBDCntPas.Open()
            strPas = "EXEC sp_BalGrlRub @aRub, @aMes, @aSig"
            dapPas.SelectCommand = New SqlClient.SqlCommand(strPas, cnnBDCntPas)
            dapPas.SelectCommand.Parameters.AddWithValue("@aRub", PreparaStr("2"))
            dapPas.SelectCommand.Parameters.AddWithValue("@aMes", PreparaStr(modMesOpe))
            dapPas.SelectCommand.Parameters.AddWithValue("@aSig", PreparaStr("-1"))
            dapPas.Fill(dasPas, "tblPas")
            datPas = dasPas.Tables("tblPas")
            davPas = New DataView
            davPas = dasPas.Tables("tblPas").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPas.Dispose()
            cnnBDCntPas.Close()
            cnnBDCntPas.Dispose()
        End Try
        Try
            decPas = datPas.Compute("SUM(aTot)", "")
        Catch ex As Exception
            decPas = 0
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Exhibe_Activo for rubro "3" with sign "-1", summed into decCap.
    ''' </summary>
    Private Sub Exhibe_Capital()           '  Exibe los registros en el Grid
        '  Cargamos la grilla..Tabla  cruecis,Nombre del grid
        Try
            dasCap.Clear()
            cnnBDCntCap.ConnectionString = modstrcnnBDCnt
            cnnBDCntCap.Open()
            strCap = "EXEC sp_BalGrlRub @aRub, @aMes, @aSig"
            dapCap.SelectCommand = New SqlClient.SqlCommand(strCap, cnnBDCntCap)
            dapCap.SelectCommand.Parameters.AddWithValue("@aRub", PreparaStr("3"))
            dapCap.SelectCommand.Parameters.AddWithValue("@aMes", PreparaStr(modMesOpe))
            dapCap.SelectCommand.Parameters.AddWithValue("@aSig", PreparaStr("-1"))
            dapCap.Fill(dasCap, "tblCap")
            datCap = dasCap.Tables("tblCap")
            davCap = New DataView
            davCap = dasCap.Tables("tblCap").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCap.Dispose()
            cnnBDCntCap.Close()
            cnnBDCntCap.Dispose()
        End Try
        Try
            decCap = datCap.Compute("SUM(aTot)", "")
        Catch ex As Exception
            decCap = 0
        End Try
    End Sub

    ''' <summary>
    ''' Item n of each combo is n with leading zeros ("000"–"999", "00"–"99"), so a combo's index
    ''' equals its numeric value, which the grid click and the save's next-order step rely on.
    ''' </summary>
    Private Sub Cargar_Combos()
        For intI = 0 To 999
            strI = Format(intI, "000")
            cmbOrd.Items.Add(strI)
        Next
        For intI = 0 To 99
            strI = Format(intI, "00")
            cmbNum1.Items.Add(strI)
            cmbNum2.Items.Add(strI)
        Next
    End Sub

    ''' <summary>
    ''' Message 1 asks for delete confirmation and leaves the answer in respuesta for the caller;
    ''' message 2 only informs.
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
    ''' Runs on the worker thread. It opens cnnBDCntTot once for all Busca_Tot calls and calculates
    ''' the print copy row by row, checking for cancellation before each row.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()

        For intI = 0 To davCdxEfi.Count - 1
            If Bw1.CancellationPending = True Then
                e.Cancel = True
                Exit For
            Else
                ' Reports the row index, not a percentage; since PBar1.Maximum is the row count,
                ' 40 rows give values 0 to 39.
                Bw1.ReportProgress(intI)
                Calcular_Resultados()
            End If
        Next

        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()
    End Sub

    ''' <summary>
    ''' Moves the progress bar to the row index reported by the worker.
    ''' </summary>
    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Three outcomes: cancelled hides the progress controls, an error only warns, and success
    ''' sends the computed rows to the report form and records the print.
    ''' </summary>
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf e.Error IsNot Nothing Then
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
        Else
            ' The report form reads the computed copy through modDataView.
            modDataView = davCdxEfi
            frmImpCatalogo.ShowDialog()
            strTipo = "R"
            strActividad = "Reporte: Situación Financiera. Personalizado. "
            Registra_seguridad()

            btnCancelar.Visible = False
            PBar1.Visible = False
            Beep()
        End If
        ' Resets the bar so the next run starts from zero.
        PBar1.Value = 0
    End Sub

    ''' <summary>
    ''' CancelAsync only sets CancellationPending; the worker notices it before the next row, so the
    ''' current row finishes first.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Bw1.CancelAsync()
    End Sub

    ''' <summary>
    ''' Shows the bar and sizes it to intMax rows, advancing one row per step.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' The print button tooltip names the report that button 12 will produce in the current chkRep
    ''' state.
    ''' </summary>
    Private Sub Verificar_Reporte()
        Select Case chkRep.Checked
            Case False
                tbaPrincipal.Buttons(12).ToolTipText = "Imprimir Reporte"
            Case True
                tbaPrincipal.Buttons(12).ToolTipText = "Imprimir Fórmulas"
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the tooltip in step with the checkbox.
    ''' </summary>
    Private Sub chkRep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRep.CheckedChanged
        Verificar_Reporte()
    End Sub
End Class
End Namespace
