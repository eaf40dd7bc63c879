' Maintains the CntDot table, which gives each last-level ledger account from the CntCat catalog a
' type chosen in cmbDiot (index 0 or 1, stored as the text "0" or "1"). The account key is typed
' into four four-digit boxes or picked from one of two lookup dialogs that return it in
' modClaveCnt. A full box triggers a stored-procedure name lookup through Leer_NomCta, and
' Verifica_Cc with Leer_NivelInf decides whether the key still has child accounts. Leer_CtaDiot
' then loads any stored type, and the toolbar saves it through Grabar_CuentaDiot (UPDATE or
' INSERT) or deletes it, sending the statement through Actualiza_datosCnt and logging the change
' with Registra_seguridad. Methods pass inputs and results through shared fields rather than
' parameters, chiefly strCtaContab, strCtaM123, strDesc, modCtaDot and the bolExiste flags, so
' call order matters and many helpers overwrite strCtaContab.
Imports System.Data.SqlClient
Namespace TeldeLio
Public Class frmCnt_ManCtaDiot
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDCntMay As New SqlConnection
    Dim cnnBDCntSubCta As New SqlConnection
    Dim dapOpe As New SqlDataAdapter
    Private dasOpe As New DataSet
    Private darOpe As SqlDataReader
    Private cmdOpe As New SqlCommand
    Private davOpe As New DataView
    Dim strOpe As String
    Dim dapCnt As New SqlDataAdapter
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim strCnt As String
    Private dapMay As New SqlDataAdapter
    Private dasMay As New DataSet
    Private datMay As New DataTable
    Private strMay As String
    Private dapSubCta As New SqlDataAdapter
    Private cmdSubCta As New SqlCommand
    Private dasSubCta As New DataSet
    Private davSubCta As New DataView
    Private datSubCta As New DataTable
    Private strSubCta As String
    Private cmdDatos As New SqlCommand
    Private darDatos As SqlDataReader
    Private strDatos As String
    Dim strPrm As String
    ''' <summary>
    ''' Verifica_Cc and Agregar_espacios rebuild strClave as the box digits with no separators, e.g.
    ''' "1105000100020003"; the initial "0001" is replaced before it is ever read.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim strClaveCnt As String = "0001"
    Dim bolExisteRegistro As Boolean
    Dim MsgErr(10) As String
    Dim strClaveParametros As String
    Dim intMensaje As Integer
    Dim intI As Integer
    Dim intJ As Integer
    Dim intAut As Integer
    Dim respuesta
    Dim bolNuevoCdx As Boolean
    ''' <summary>
    ''' strCtaContab is the shared spaced account key that most lookups read and overwrite; code
    ''' that needs it afterwards saves it first, as strCtaContabX and strCtaContabAnt do.
    ''' </summary>
    Dim strCtaContab As String
    Dim strCtaContabX As String
    Dim strCtaContabY As String
    Dim bolExisteMay As Boolean
    Dim bolExisteSubCta As Boolean
    Dim bolExisteCta As Boolean
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cmdNomCta As New SqlCommand
    Dim strNomCta As String
    ''' <summary>
    ''' strCtaM123 receives the name returned by Leer_NomCta; callers treat both Nothing and "" as
    ''' "not found", because VB string comparison counts Nothing as equal to vbNullString.
    ''' </summary>
    Dim strCtaM123 As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strNomCtaAnt As String
    Dim staCnx As String
    ''' <summary>
    ''' bolExisteNivInf is True when Verifica_Cc finds child accounts below the typed key;
    ''' bolExisteCnt is True when the typed key itself exists in CntCat.
    ''' </summary>
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String
    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String

    Dim intMaxOpc As Integer = 1
    ''' <summary>
    ''' ctrlMenu is used from index 1 to intMaxOpc, matching the loop in Autoriza_Opciones.
    ''' </summary>
    Dim ctrlMenu(1) As System.Windows.Forms.MenuItem
    Private dr1, dr2 As DataRow
    Dim strNomMay As String
    Dim strNomSubCta As String
    Dim strTip As String
    Dim claRegSeg As New claseRegistraSeguridad

    Private Sub frmCnt_ManCtaDiot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modCtaContab = ""
        strClaveParametros = "0001"

        Proceso_Inicializar()
        lblNomMes.Text = modNomMes
        ' Normalises the month to two digits, e.g. "3" becomes "03"; after Format, the StrDup line
        ' adds zeros only if the text is still shorter than two characters.
        modMesOpe = Format(Val(modMesOpe), "00")
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        ' Carga_controles must run before Autoriza_Opciones, because Autoriza_opcion enables or
        ' disables the menu entries that Carga_controles stores in ctrlMenu.
        Carga_controles()
        Autoriza_Opciones()
        txtCc1.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are chosen by position: 2 clears the entry, 4 deletes the CntDot row and 6 saves
        ' it. Proceso_Inicializar disables 4 and 6, and only txtCc1_TextChanged enables them
        ' again, once a full mayor key with a known name is typed.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Proceso_Inicializar()
                txtCc1.Focus()
            Case 4
                Proceso_borrar()
                Proceso_Inicializar()
                txtCc1.Focus()
            Case 6
                ' If Grabar_CuentaDiot throws, the reset below is skipped and the typed account
                ' stays on screen; Grabar_CuentaDiot reads modNomCtaDot for its audit text, so it
                ' is set first.
                Try
                    modCtaDot = (txtCc1.Text & " " & _
                                 txtCc2.Text & " " & _
                                 txtCc3.Text & " " & _
                                 txtCc4.Text).Trim
                    modNomCtaDot = lblDesc.Text
                    Grabar_CuentaDiot()
                    Proceso_Inicializar()
                    txtCc1.Focus()
                Catch ex As Exception
                End Try
        End Select
    End Sub

    Private Sub Proceso_borrar()
        ' Asks for confirmation, then deletes the CntDot row stored under the typed key; the
        ' toolbar handler resets the form whether the answer was Yes or No.
        respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        ' DialogResult.Yes and vbYes share the value 6, so the comparison works on the untyped
        ' respuesta.
        If respuesta = vbYes Then
            Try
                ' Uses the account currently typed in the boxes and the name shown in lblDesc.
                modCtaDot = (txtCc1.Text & " " & _
                             txtCc2.Text & " " & _
                             txtCc3.Text & " " & _
                             txtCc4.Text).Trim
                modNomCtaDot = lblDesc.Text
                ' Example: boxes "1105", "0001", "0002", "0003" give DELETE CntDot WHERE
                ' CntDot_Cta = '1105 0001 0002 0003'. No level check is made here, so the row
                ' matched is whatever is stored under that exact text.
                strCnt = "DELETE CntDot WHERE CntDot_Cta = " & PreparaStr(modCtaDot)
                dapCnt.DeleteCommand = New SqlCommand(strCnt, cnnBDCnt)
                strDatos = strCnt
                Actualiza_datosCnt()
                strTipo = "B"
                strActividad = "Baja: Cuenta Diot, " & modCtaDot & ", " & modNomCtaDot
                ' The audit record is written only after Actualiza_datosCnt succeeds; a failed
                ' delete rethrows into the Catch below and skips this step.
                Registra_seguridad()
                Beep()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            Finally
                dapCnt.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Picks an account from frmCnt_CatCtaDesMay, which leaves the key in modClaveCnt as four-digit
    ''' groups separated by single spaces; an empty value means no account was chosen.
    ''' </summary>
    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        Try
            Dim CatCta As New frmCnt_CatCtaDesMay
            CatCta.ShowDialog()
            CatCta.Dispose()
            If modClaveCnt = "" Then
                txtCc1.Focus()
                Exit Sub
            End If
            ' Mid cuts the groups at positions 1, 6, 11 and 16, e.g. "1105 0001 0002" fills txtCc1
            ' to txtCc3 and leaves txtCc4 empty; each assignment also fires that box's TextChanged
            ' lookup.
            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            txtCc3.Text = Mid(modClaveCnt, 11, 4)
            txtCc4.Text = Mid(modClaveCnt, 16, 4)
            lblDesc.Text = ""
            strCtaContab = modClaveCnt
            ' strCtaContabX keeps the chosen key, because Verifica_Cc and the name lookups
            ' overwrite strCtaContab.
            strCtaContabX = strCtaContab

            Verifica_Cc()

            strCtaContab = strCtaContabX
            ' The key length selects the deepest level to name: 4, 9, 14 or 19 characters for one
            ' to four groups. Each Exhibe call overwrites lblDesc, so the last one leaves the
            ' deepest name shown; each also sets strCtaContab to the key rebuilt from the boxes at
            ' its own level.
            Select Case Len(strCtaContab)
                Case 4
                    Exhibe_Mayor()
                Case 9
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                Case 14
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                    Exhibe_Sub2()
                Case 19
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                    Exhibe_Sub2()
                    Exhibe_Sub3()
                Case Else
                    strCtaM123 = ""
            End Select

            ' For a recognised length, modCtaDot is the key rebuilt from the boxes by the last
            ' Exhibe call; otherwise it is the restored dialog value.
            modCtaDot = strCtaContab
            Leer_CtaDiot()

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuAltCtaContab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCtaContab.Click
        ' Opens the account creation dialog; Autoriza_opcion leaves this entry disabled unless the
        ' user's option string allows it, and nothing on this form is refreshed afterwards.
        Dim AltCtaContab As New frmCnt_AltaCtaContab
        AltCtaContab.ShowDialog()
        AltCtaContab.Dispose()

    End Sub

    Private Sub mnuCtasDiot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCtasDiot.Click
        ' Same flow as mnuConCatCta_Click, except that the key comes from
        ' frmCnt_ConsultarCtasDiot.
        Try
            Dim CtasDiot As New frmCnt_ConsultarCtasDiot
            CtasDiot.ShowDialog()
            CtasDiot.Dispose()
            If modClaveCnt = "" Then
                txtCc1.Focus()
                Exit Sub
            End If

            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            txtCc3.Text = Mid(modClaveCnt, 11, 4)
            txtCc4.Text = Mid(modClaveCnt, 16, 4)
            lblDesc.Text = ""
            strCtaContab = modClaveCnt
            strCtaContabX = strCtaContab

            Verifica_Cc()

            strCtaContab = strCtaContabX
            Select Case Len(strCtaContab)
                Case 4
                    Exhibe_Mayor()
                Case 9
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                Case 14
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                    Exhibe_Sub2()
                Case 19
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                    Exhibe_Sub2()
                    Exhibe_Sub3()
                Case Else
                    strCtaM123 = ""
            End Select

            modCtaDot = strCtaContab
            Leer_CtaDiot()

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Proceso_Inicializar()
        ' Situa valores iniciales
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        lblDesc.Text = ""

        cmbDiot.SelectedIndex = 0

        ' Delete and save stay disabled until txtCc1_TextChanged finds a mayor name.
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = False

        ' Enfoca control
        txtCc1.Focus()
    End Sub

    Private Sub Leer_CtaDiot()
        ' Lee la cuenta
        Try
            ' Looks up modCtaDot in CntDot; when a row exists, cmbDiot is set from its second
            ' column and bolExisteCta becomes True. With no row, cmbDiot keeps whatever it showed.
            ' The reset comes first, so an empty result and a failed query both report the account
            ' as not yet registered.
            bolExisteCta = False

            ' Abre la conexión con la BD de Contabilidad.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCnt = "SELECT * FROM CntDot " & _
                     "WHERE CntDot_Cta = " & PreparaStr(modCtaDot)
            cmdCnt = New SqlCommand(strCnt, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strCnt, cnnBDCnt)

            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        ' A NULL or non-string column makes GetString throw, and that is treated
                        ' as an empty type.
                        strTip = darCnt.GetString(1)
                    Catch ex As Exception
                        strTip = ""
                    End Try
                    ' "0" selects index 0; "1" and any other value, including the empty fallback,
                    ' select index 1.
                    Select Case strTip
                        Case "0"
                            cmbDiot.SelectedIndex = 0
                        Case "1"
                            cmbDiot.SelectedIndex = 1
                        Case Else
                            cmbDiot.SelectedIndex = 1
                    End Select
                    bolExisteCta = True
                End If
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
    ''' Executes the statement left in strDatos, so callers must set it first. Errors are shown here
    ''' and then passed back to the caller.
    ''' </summary>
    Private Sub Actualiza_datosCnt()
        ' Actualiza los datos de la BD contabilidad
        Try
            ' Abre la conexión con la BD de Contabilidad
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' Actualiza los datos.
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' Inside the Catch, Err describes the caught exception. After the message, Throw hands
            ' the exception to the caller, so the caller's audit step is skipped.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Validates the typed key and the chosen type, then updates the CntDot row if Leer_CtaDiot
    ''' finds one or inserts a new row, logging either change through Registra_seguridad.
    ''' </summary>
    Private Sub Grabar_CuentaDiot()
        ' Verifica la cuenta contable
        strCtaContab = modCtaDot
        ' strNomCtaAnt keeps the name that the toolbar handler captured, for the audit text
        ' written below.
        strNomCtaAnt = modNomCtaDot
        ' Rejects keys that are not found or that still have child accounts; ValidaCtaContab shows
        ' the message itself.
        If Not ValidaCtaContab() Then
            Exit Sub
        End If

        ' SelectedIndex is -1 when nothing is selected; only 0 or 1 passes, and the error icon is
        ' cleared on success.
        Select Case cmbDiot.SelectedIndex
            Case 0, 1
                ErrorProv.SetError(cmbDiot, "")
            Case Else
                Beep()
                ErrorProv.SetError(cmbDiot, "Debe seleccionar un tipo.")
                Exit Sub
        End Select

        modCtaDot = (txtCc1.Text & " " & _
                     txtCc2.Text & " " & _
                     txtCc3.Text & " " & _
                     txtCc4.Text).Trim
        modNomCtaDot = strNomCtaAnt
        ' bolExisteCta comes from the Leer_CtaDiot call below for the typed account; the chosen
        ' type is kept because Leer_CtaDiot reloads cmbDiot.
        Dim intTipSel As Integer = cmbDiot.SelectedIndex
        Leer_CtaDiot()
        cmbDiot.SelectedIndex = intTipSel
        If bolExisteCta Then
            Try
                ' The stored type is the combo index as text, e.g. choosing the second entry
                ' stores '1'.
                strCnt = "UPDATE CntDot SET " & _
                   "CntDot_Tip = " & PreparaStr(Me.cmbDiot.SelectedIndex.ToString) & " " & _
                   "WHERE CntDot_Cta = " & PreparaStr(modCtaDot)
                dapCnt.UpdateCommand = New SqlCommand(strCnt, cnnBDCnt)
                strDatos = strCnt
                Actualiza_datosCnt()

                Beep()
                strTipo = "M"
                strActividad = ("Modificación: Cuenta Diot. " & modCtaDot & " " & modNomCtaDot)
                ' Mid keeps only the first 200 characters of the activity text.
                strActividad = Mid(strActividad, 1, 200)
                Registra_seguridad()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCnt.Dispose()
            End Try
        Else

            Try
                ' The INSERT relies on CntDot's column order: key, type, then a third column that
                ' is always written as '0'. Example: VALUES ('1105 0001 0002 0003','1','0').
                strCnt = "INSERT INTO CntDot VALUES (" & _
                         PreparaStr(modCtaDot) & "," & _
                         PreparaStr(Me.cmbDiot.SelectedIndex.ToString) & "," & _
                         PreparaStr("0") & ")"
                dapCnt.UpdateCommand = New SqlCommand(strCnt, cnnBDCnt)
                strDatos = strCnt
                Actualiza_datosCnt()

                Beep()
                strTipo = "A"
                strActividad = ("Alta: Cuenta Diot. " & modCtaDot & " " & modNomCtaDot)
                strActividad = Mid(strActividad, 1, 200)
                Registra_seguridad()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCnt.Dispose()
            End Try
        End If
    End Sub

    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        ' When the mayor box is full, sp_NomMayor returns its name. A match shows the name,
        ' enables delete and save, and moves on to txtCc2. With no match the text is kept and
        ' selected so it can be retyped.
        If Len(Me.txtCc1.Text) = Me.txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()

            If strCtaM123 <> vbNullString Then
                lblDesc.Text = strCtaM123.Trim
                tbaPrincipal.Buttons(4).Enabled = True
                tbaPrincipal.Buttons(6).Enabled = True
                txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc1.SelectAll()
                txtCc1.Focus()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        ' Enter or Down moves on only once four digits are typed.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(Me.txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        ' Enter, Tab and Escape are swallowed; digits and control keys such as Backspace pass
        ' through; every other key is discarded. The other three boxes use the same filter.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        ' The first two groups are looked up together with sp_NomSub, e.g. '1105 0001'. On failure
        ' the box is emptied, which fires TextChanged again with an empty box that does nothing.
        If Len(Me.txtCc2.Text) = Me.txtCc2.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()

            If strCtaM123 <> vbNullString Then
                lblDesc.Text = strCtaM123.Trim
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(Me.txtCc2.Text)
                ' Enter or Down on an empty second box rejects a bare mayor account.
                ' Leer_CtaContab fetches its description into strDesc for the message, and focus
                ' stays here.
                Case 0
                    strCtaContab = txtCc1.Text
                    Leer_CtaContab()
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & vbCr & _
                            "La cuenta " & txtCc1.Text & " " & strDesc & vbCr & _
                            "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc2.Focus()
                    Exit Sub
                Case 1, 2, 3
                    ' Short entries are left-padded with zeros, e.g. "7" becomes "0007"; if that
                    ' fills the box, TextChanged runs the subaccount lookup.
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case Me.txtCc2.MaxLength
                    txtCc3.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        ' Up or Escape steps back to the previous box.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If
    End Sub

    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        ' Keeps entry in order: this box cannot be used while txtCc1 is empty.
        If Len(Me.txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If
    End Sub

    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        ' The first three groups are looked up with sp_NomSubSub, e.g. '1105 0001 0002'.
        If Len(Me.txtCc3.Text) = Me.txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()

            If strCtaM123 <> vbNullString Then
                lblDesc.Text = strCtaM123.Trim
                txtCc4.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(Me.txtCc3.Text)
                ' Enter on an empty third box accepts a two-group key only if it has no child
                ' accounts and exists in CntCat, then loads its stored type. Verifica_Cc sets both
                ' flags; a key whose digits do not total 8 leaves bolExisteNivInf True and is
                ' reported as having subaccounts.
                Case 0
                    Verifica_Cc()
                    If bolExisteNivInf = False Then
                        If bolExisteCnt Then
                            modCtaDot = strCtaContab
                            Leer_CtaDiot()
                        Else
                            MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' When the key is missing, it is the second group that is cleared, not
                            ' this one.
                            txtCc2.Text = ""
                            txtCc2.Focus()
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & vbCr & _
                            "La cuenta " & vbCr & strCtaContab & " " & strDesc & vbCr & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc3.Focus()
                        Exit Sub
                    End If
                Case 1, 2, 3
                    ' Same zero padding as txtCc2, e.g. "12" becomes "0012".
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case Me.txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If
    End Sub

    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        ' Sends focus to the first box that is not ready. With both earlier boxes empty it goes to
        ' txtCc1. Otherwise it goes to txtCc2 when txtCc2 is empty or txtCc1 is not exactly four
        ' characters, and txtCc2 is cleared in the latter case. Only a non-empty txtCc2 with a
        ' four-digit txtCc1 keeps focus here.
        If Len(Me.txtCc2.Text) = 0 Then
            If Len(Me.txtCc1.Text) = 0 Then
                txtCc1.Focus()
            ElseIf Len(Me.txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
            End If
        ElseIf Len(Me.txtCc1.Text) = 4 Then
            txtCc3.Focus()
        Else
            txtCc2.Text = ""
            txtCc2.Focus()
        End If
    End Sub

    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        ' The full four-group key is looked up with sp_NomSubSubSub; on success the name is also
        ' kept in strDesc.
        If Len(Me.txtCc4.Text) = Me.txtCc4.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()

            If strCtaM123 <> vbNullString Then
                lblDesc.Text = strCtaM123.Trim
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(Me.txtCc4.Text)
                ' An empty fourth box checks the three-group key in the same way as txtCc3_KeyDown
                ' does for two groups, reading fourth-level keys of 19 characters.
                Case 0
                    Verifica_Cc()
                    If bolExisteNivInf = False Then
                        If bolExisteCnt Then
                            modCtaDot = strCtaContab
                            Leer_CtaDiot()
                        Else
                            MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc4.Text = ""
                            txtCc4.Focus()
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & vbCr & _
                            "La cuenta " & vbCr & strCtaContab & " " & strDesc & vbCr & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Focus()
                        Exit Sub
                    End If
                Case 1, 2, 3
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                Case Me.txtCc4.MaxLength
                    ' With a full box, Verifica_Cc runs only for its effects on lblDesc, strDesc
                    ' and bolExisteCnt; no flag is tested here.
                    Verifica_Cc()
            End Select
        End If
    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' Accepted keys are also passed to the form's OnKeyPress, which raises the form's own
            ' KeyPress event with the same arguments.
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If
    End Sub

    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        ' Acts only while txtCc3 is empty: focus goes to the earliest empty box before it, or to
        ' txtCc3 when only that one is missing.
        If Len(Me.txtCc3.Text) = 0 Then
            If Len(Me.txtCc2.Text) = 0 Then
                If Len(Me.txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    txtCc2.Focus()
                End If
            Else
                txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub Leer_NomCta()
        ' Lee la cuenta
        strCtaM123 = Nothing
        Try
            ' Abre la conexión con la BD de Contabilidad.
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)

            strCtaM123 = cmdNomCta.ExecuteScalar()

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    Private Sub Leer_CtaContab()
        ' Lee la cuenta
        strDesc = ""
        Try

            ' Abre la conexión con la BD de Contabilidad.
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat " & _
                        "WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)

            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    strDesc = darCuenta.GetString(1).Trim
                    bolExisteCnt = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Verifica_Cc()
        ' Verifica si existen otros niveles inferiores
        strClave = (txtCc1.Text.Trim & _
                    txtCc2.Text.Trim & _
                    txtCc3.Text.Trim & _
                    txtCc4.Text.Trim).Trim
        ' With every box empty it returns at once, and both flags keep the values left by an
        ' earlier call.
        If Len(strClave) = 0 Then
            txtCc1.Focus()
            Exit Sub
        End If

        ' Agregar_espacios puts the spaced key into strCtaContab; each branch below restores that
        ' key after its parent lookups.
        Agregar_espacios()

        lblDesc.Text = ""
        ' Starts True, so digit counts not handled below (a lone four-digit mayor, or 6 digits)
        ' count as having children and are refused by the callers that test the flag.
        bolExisteNivInf = True
        Select Case Len(strClave)
            ' Two groups, e.g. "11050001": the mayor name for "1105" is shown, then CntCat is
            ' searched for third-level keys of 14 characters beginning with "1105 0001".
            Case 8
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblDesc.Text = strDesc
                strCtaContab = strCtaContabAnt

                strNivInf = "SELECT * FROM CntCat " & _
                            "WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND " & _
                            "LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                Leer_NivelInf()
            ' Three groups: the mayor and first-subaccount names are shown in turn, then
            ' fourth-level keys of 19 characters beginning with the 14-character key are searched.
            Case 12
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblDesc.Text = strDesc
                strCtaContab = strCtaContabAnt

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                lblDesc.Text = strDesc
                strCtaContab = strCtaContabAnt
                strNivInf = "SELECT * FROM CntCat " & _
                            "WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND " & _
                            "LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                Leer_NivelInf()
            ' Four groups are the deepest level, so no child query runs; the three parent names
            ' are read and bolExisteNivInf becomes False.
            Case 16
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblDesc.Text = strDesc
                strCtaContab = strCtaContabAnt

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                lblDesc.Text = strDesc
                strCtaContab = strCtaContabAnt

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                Leer_CtaContab()
                lblDesc.Text = strDesc
                strCtaContab = strCtaContabAnt
                bolExisteNivInf = False
        End Select

        ' Finally looks up the full spaced key itself, setting the strDesc and bolExisteCnt that
        ' the callers' messages and checks use.
        Leer_CtaContab()
    End Sub

    Private Sub Agregar_espacios()
        ' Rebuilds the spaced key from the box digits, e.g. 12 digits "110500010002" become "1105
        ' 0001 0002". Lengths 1, 2 and 4 are copied unchanged; any length not listed leaves
        ' strCtaContab empty.
        strClave = (txtCc1.Text.Trim & _
                    txtCc2.Text.Trim & _
                    txtCc3.Text.Trim & _
                    txtCc4.Text.Trim).Trim

        strCtaContab = ""
        Select Case Len(strClave)
            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case 8
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4)
            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)
        End Select

    End Sub

    Private Sub Leer_NivelInf()
        ' Lee los niveles inferiores
        Try

            ' Abre la conexión con la BD de Contabilidad
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)

            darNivInf = cmdNivInf.ExecuteReader()
            ' Verifica si la subcuenta tiene subcuenta (1er nivel) asociada.
            If darNivInf.HasRows Then
                bolExisteNivInf = True
            Else
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Mayor()
        ' Each of the four Exhibe methods rebuilds the key from the boxes at one level, runs the
        ' matching sp_Nom procedure, and shows the name or clears lblDesc. They leave strCtaContab
        ' and strCtaM123 holding that level's key and result for the caller.
        strCtaContab = txtCc1.Text
        strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Leer_NomCta()

        If strCtaM123 <> vbNullString Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub1()
        ' Second level, e.g. "1105 0001".
        strCtaContab = txtCc1.Text & " " & txtCc2.Text
        strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
        Leer_NomCta()

        If strCtaM123 <> vbNullString Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub2()
        ' Third level, e.g. "1105 0001 0002".
        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
        strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()

        If strCtaM123 <> vbNullString Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub3()
        ' Fourth level, e.g. "1105 0001 0002 0003".
        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
        strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()

        If strCtaM123 <> vbNullString Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If
    End Sub

    Private Function ValidaCtaContab() As Boolean
        ' Returns True, and sets bolExisteRegistro, only for a key that names an existing
        ' last-level account. The length of the trimmed spaced key selects which levels to look
        ' up, and only the deepest level's strCtaM123 decides the first check.
        strCtaContab = (txtCc1.Text & " " & _
                             txtCc2.Text & " " & _
                             txtCc3.Text & " " & _
                             txtCc4.Text).Trim

        ' Busca la cuenta en la BD de Contabilidad
        Select Case Len(strCtaContab)
            Case 4
                Exhibe_Mayor()
            Case 9
                Exhibe_Mayor()
                Exhibe_Sub1()
            Case 14
                Exhibe_Mayor()
                Exhibe_Sub1()
                Exhibe_Sub2()
            Case 19
                Exhibe_Mayor()
                Exhibe_Sub1()
                Exhibe_Sub2()
                Exhibe_Sub3()
            Case Else
                ' Any other length is rejected as not found, e.g. "1105", "", "0002" gives "1105
                ' 0002", which is 10 characters long.
                strCtaM123 = ""
        End Select

        If strCtaM123 = vbNullString Then
            MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolExisteRegistro = False
            Return False
        Else
            ' A found key is then tested for child accounts; a four-digit mayor key always fails
            ' here, because Verifica_Cc leaves bolExisteNivInf True for it.
            Verifica_Cc()
            If bolExisteNivInf Then
                MessageBox.Show("Sólo se permiten cuentas contables de último nivel." & vbCr & _
                    "La cuenta " & vbCr & strCtaContab & " " & strDesc & vbCr & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolExisteRegistro = False
                Return False
            End If
        End If
        bolExisteRegistro = True
        Return True
    End Function

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Turns a value into a SQL literal. Blank or whitespace-only input becomes the bare word
        ' NULL; otherwise single quotes are doubled and the trimmed text is quoted, e.g. " O'Brien
        ' " becomes 'O''Brien'. strValor must not be Nothing, since Trim is called on it.
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Prueba conexion con las BDs
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch Exp As Exception
                Return Exp.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function

    Private Sub Carga_controles()
        ' Puts the account creation menu in slot 1 so that Autoriza_opcion can enable it by index.
        ctrlMenu(1) = mnuAltCtaContab
    End Sub

    Private Sub Autoriza_Opciones()
        ' Autoriza las opciones del menú
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 2
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    Private Sub Autoriza_opcion()
        ' Si la opcion esta autorizada le asigna la propiedad enabled del menú
        ' de lo contrario no los despliega
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

End Class
End Namespace
