' Edits the adjustment account stored in the CntPrm parameter row with key 0001. On load, the
' stored code is split into four boxes of up to four digits each. When a box is filled, a stored
' procedure looks up that level's name and shows it in lblDesc. The catalog dialog can fill the
' boxes instead of typing. Saving first checks, through ValidaCtaContab and Verifica_Cc, that the
' code is an existing last-level account in CntCat. It then writes the code with a parameterized
' UPDATE and calls Registra_seguridad. The routines pass data through shared fields rather than
' arguments, so a caller must set strCtaContab, and the SQL text field a reader uses, before
' calling that reader.
Namespace TeldeLio
Public Class frmCnt_ManCtaAju2

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Variables de rutina.-
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Shared by Leer_Parametros, Actualiza_datos and Leer_CtaContab. Each of them opens it and
    ''' disposes it in its Finally, so each one assigns ConnectionString again before Open.
    ''' </summary>
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCntMay As New SqlClient.SqlConnection
    Dim cnnBDCntSubCta As New SqlClient.SqlConnection
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim dapMay As New SqlClient.SqlDataAdapter
    Dim dasMay As New DataSet
    Dim datMay As New DataTable
    Dim strMay As String
    Dim dapSubCta As New SqlClient.SqlDataAdapter
    Dim cmdSubCta As New SqlClient.SqlCommand
    Dim dasSubCta As New DataSet
    Dim davSubCta As New DataView
    Dim datSubCta As New DataTable
    Dim strSubCta As String

    'Variables para enlazar a la tabla de datos de sicccnp del servidor
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim darDatos As SqlClient.SqlDataReader
    Dim strDatos As String

    Dim strPrm As String
    ''' <summary>
    ''' Key of the CntPrm row this form edits. Verifica_Cc and Agregar_espacios reuse this field for
    ''' the digits typed in the boxes, so Grabar_parametros resets it to 0001 before it builds its
    ''' WHERE clause.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim bolExisteRegistro As Boolean
    ''' <summary>
    ''' Set True only by the Catch in Actualiza_datos; the save handler resets it to False before
    ''' each write.
    ''' </summary>
    Dim bolErrorGrabar As Boolean
    Dim MsgErr(10) As String
    Dim strClaveParametros As String
    Dim intMensaje As Integer
    Dim intI As Integer
    Dim respuesta As Object
    Dim bolNuevoCdx As Boolean
    ''' <summary>
    ''' Working account code in spaced form, such as 1100 0001 0005. The TextChanged handlers
    ''' overwrite it as well, so after any box change it holds that box's partial code.
    ''' </summary>
    Dim strCtaContab As String
    Dim strCtaContabX As String
    Dim strCtaContabY As String
    Dim bolExisteMay As Boolean
    Dim bolExisteSubCta As Boolean
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection
    Dim cmdNomCta As New SqlClient.SqlCommand
    Dim strNomCta As String
    ''' <summary>
    ''' Name returned by the last Leer_NomCta call. Nothing or an empty string means no name was
    ''' found.
    ''' </summary>
    Dim strCtaM123 As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strNomCtaAnt As String
    Dim staCnx As String
    Dim strCtaCnt As String
    Dim strDesCnt As String
    ''' <summary>
    ''' True when the account has child accounts; set by Verifica_Cc and Leer_NivelInf.
    ''' </summary>
    Dim bolExisteNivInf As Boolean
    ''' <summary>
    ''' True when Leer_CtaContab found strCtaContab in CntCat.
    ''' </summary>
    Dim bolExisteCnt As Boolean
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim darCuenta As SqlClient.SqlDataReader
    Dim strCuenta As String
    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand
    Dim darNivInf As SqlClient.SqlDataReader
    Dim strNivInf As String
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strNomMay As String
    Dim strNomSubCta As String

    'Clase para accesar a seguridad de usuarios
    Dim claRegSeg As New claseRegistraSeguridad

    Private Sub frmCnt_ManCtaAju2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modCtaContab = ""
        strClaveParametros = "0001"
        ' Clearing comes before reading because Leer_Parametros fills the boxes. Each fill fires
        ' that box's TextChanged lookup while the reader on cnnBDCnt is still open.
        Proceso_Inicializar()
        Leer_Parametros()
        ' Forces two digits. For example, " 7" gives Val 7, which formats as "07"; the next line
        ' then left-pads the trimmed result with zeros to two characters.
        modMesOpe = Format(Val(modMesOpe), "00")
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        txtCc1.Focus()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Only buttons 2 (clear) and 4 (save) are handled; any other index does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Boton de Limpiar
                Proceso_Inicializar()
                ' Save stays disabled until txtCc1's lookup finds a major account name and enables
                ' it again.
                tbaPrincipal.Buttons(4).Enabled = False
                txtCc1.Focus()

            Case 4 'Boton de Grabar
                ' The empty Catch below discards any exception raised while saving, leaving the
                ' form open without a message.
                Try
                    ' A typed account must exist and be of last level; all four boxes empty clear it.
                    If (txtCc1.Text & txtCc2.Text & txtCc3.Text & txtCc4.Text) <> "" AndAlso ValidaCtaContab() = False Then
                        txtCc1.Focus()
                        Exit Sub
                    End If
                    ' The parts are joined with single spaces and trimmed, so boxes "1100",
                    ' "0001", "", "" give "1100 0001".
                    modCtaAju = (txtCc1.Text & " " & txtCc2.Text & _
                    " " & txtCc3.Text & " " & txtCc4.Text).Trim
                    ' Reset here because only the failure path in Actualiza_datos ever sets it.
                    bolErrorGrabar = False
                    Grabar_parametros()
                    If bolErrorGrabar = True Then
                        txtCc1.Focus()
                        Exit Sub
                    End If
                    strTipo = "M"
                    strActividad = "Modificación: Cuenta de Ajuste. " & modCtaAju
                    Registra_seguridad()
                    ' bolExisteRegistro here reflects whether Leer_Parametros read the CntPrm row or
                    ' ValidaCtaContab accepted the typed account. The form closes after saving only
                    ' in that case.
                    If bolExisteRegistro Then
                        Me.Close()
                    Else
                        txtCc1.Focus()
                    End If
                Catch Exc As Exception
                End Try

        End Select

    End Sub

    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        Try
            ' After the dialog closes, modClaveCnt is read; an empty value leaves the boxes
            ' unchanged.
            Dim frmCnt_ConsCat_Edit As New frmCnt_CatCtaDesMay()
            frmCnt_ConsCat_Edit.ShowDialog()
            frmCnt_ConsCat_Edit.Dispose()
            If modClaveCnt = "" Then
                txtCc1.Focus()
                Exit Sub
            Else
                ' Positions 1, 6, 11 and 16 skip the separating spaces of "XXXX XXXX XXXX XXXX".
                ' For a shorter code such as "1100 0001", Mid returns "" past the end, so txtCc3
                ' and txtCc4 are emptied. Each assignment fires that box's TextChanged lookup.
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
                txtCc2.Text = Mid(modClaveCnt, 6, 4)
                txtCc3.Text = Mid(modClaveCnt, 11, 4)
                txtCc4.Text = Mid(modClaveCnt, 16, 4)
                lblDesc.Text = ""
                ' Assigned after the boxes because their TextChanged handlers overwrite
                ' strCtaContab. strCtaContabX keeps the dialog value across Verifica_Cc, which
                ' rebuilds strCtaContab from the boxes.
                strCtaContab = modClaveCnt
                strCtaContabX = strCtaContab
                Verifica_Cc()
                strCtaContab = strCtaContabX
                ' Lengths 4, 9, 14 and 19 mean one to four groups of four digits. Each Exhibe call
                ' overwrites lblDesc, so the deepest level's name remains. Any other length only
                ' clears strCtaM123.
                Select Case Len(strCtaContab)
                    Case 4
                        Exhibe_Mayor()
                        Exit Sub
                    Case 9
                        Exhibe_Mayor()
                        Exhibe_Sub1()
                        Exit Sub
                    Case 14
                        Exhibe_Mayor()
                        Exhibe_Sub1()
                        Exhibe_Sub2()
                        Exit Sub
                    Case 19
                        Exhibe_Mayor()
                        Exhibe_Sub1()
                        Exhibe_Sub2()
                        Exhibe_Sub3()
                        Exit Sub
                    Case 5, 7, 8, 10, 12, 13, 15, 17, 18
                        strCtaM123 = ""
                    Case Else
                        strCtaM123 = ""
                        Exit Sub
                End Select
            End If
        Catch Exc As Exception
        End Try
    End Sub

#Region " Rutinas Generales "

    ''' <summary>
    ''' Clears the four boxes and the description; the toolbar state is left to the caller.
    ''' </summary>
    Private Sub Proceso_Inicializar()
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        lblDesc.Text = ""
        txtCc1.Focus()

    End Sub

    ''' <summary>
    ''' Loads the stored adjustment account from the CntPrm row whose key is strClave and splits it
    ''' into the boxes. bolExisteRegistro ends True only when a row was read and split without an
    ''' exception.
    ''' </summary>
    Private Sub Leer_Parametros()

        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' The key is embedded as a quoted literal from PreparaStr, so "0001" becomes
            ' CntPrm_Cve = '0001'.
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve" & " = " & PreparaStr(strClave)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows AndAlso darCnt.Read Then
                Try
                    ' Column read by ordinal 26; a NULL there is shown as empty boxes.
                    strCtaContab = If(darCnt.IsDBNull(26), "", darCnt.GetString(26).Trim)
                    strCtaContabX = strCtaContab
                    ' Same 1/6/11/16 split as the catalog menu. A code shorter than four groups
                    ' leaves the later boxes empty.
                    txtCc1.Text = Mid(strCtaContabX, 1, 4)
                    txtCc2.Text = Mid(strCtaContabX, 6, 4)
                    txtCc3.Text = Mid(strCtaContabX, 11, 4)
                    txtCc4.Text = Mid(strCtaContabX, 16, 4)
                    bolExisteRegistro = True
                Catch Exc As Exception
                    MessageBox.Show(Exc.Message.ToString, _
                    "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End Try
            End If

        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, _
            "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    Private Sub Actualiza_datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            ' A blank strCtaContab is sent as NULL through ValorParametro.
            cmdDatos.Parameters.AddWithValue("@Cta", ValorParametro(strCtaContab))
            cmdDatos.ExecuteNonQuery()
            Exit Sub
        Catch Exc As Exception
            ' The only signal of failure back to Grabar_parametros and the save handler.
            bolErrorGrabar = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " _
            & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Grabar_parametros()

        Try
            ' Boxes "1100", "0001", "", "" give "1100 0001  ", which ValorParametro trims to "1100
            ' 0001". All four boxes empty give three spaces, which become NULL and clear the
            ' column.
            strCtaContab = (txtCc1.Text & " " & txtCc2.Text & _
                                        " " & txtCc3.Text & " " & _
                                        txtCc4.Text)
            ' Restores the row key, since Verifica_Cc may have replaced strClave with the typed
            ' digits.
            strClave = "0001"
            strPrm = "UPDATE CntPrm SET CntPrm_CtaAju = @Cta" & _
            " WHERE CntPrm_Cve" & " = " & PreparaStr(strClave)
            dapCnt.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            strDatos = strPrm
            Actualiza_datos()
            ' The beep is the only success signal and is skipped when Actualiza_datos flagged an
            ' error.
            If bolErrorGrabar = False Then Beep()
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, _
            "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapCnt.Dispose()

        End Try
    End Sub


#End Region

#Region " Rutinas para consultar y agregar cuentas "

    ''' <summary>
    ''' Fires for typing and for assignments in code. A lookup runs only once the box reaches
    ''' MaxLength.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            strNomCta = "EXEC sp_NomMayor @Cta"
            Leer_NomCta()
            ' VB compares a String with Nothing as an empty string, so an empty name also counts
            ' as not found.
            If strCtaM123 <> Nothing Then
                lblDesc.Text = strCtaM123.Trim
                ' The only place that enables the save button.
                tbaPrincipal.Buttons(4).Enabled = True
                txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, _
                    "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        ' Enter or Down moves to the subaccount box only when the major account has four
        ' characters.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        Select Case e.KeyChar
            ' Enter, Tab and Escape characters are swallowed so they are not inserted. Otherwise
            ' only digits and control characters such as Backspace reach the box.
            Case vbCr, vbTab, Chr(27)
                e.Handled = True
            Case Else
                If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Looks up the two-level name for "XXXX YYYY". On failure the box is cleared, which fires this
    ''' handler again with empty text and does nothing.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub @Cta"
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblDesc.Text = strCtaM123.Trim
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                    "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Dim intLenCta As Integer = Len(txtCc2.Text)
            Select Case intLenCta
                Case 0  'Hay que validar si la cuenta de mayor lleva subcuenta directa.-
                    ' A major account alone is always refused. Leer_CtaContab is called only to
                    ' put its description into strDesc for the message.
                    strCtaContab = txtCc1.Text
                    Leer_CtaContab()
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & _
                        "La cuenta " & txtCc1.Text & " " & strDesc & Chr(13) & _
                        "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    txtCc2.Focus()
                    Exit Sub
                Case 1, 2, 3
                    ' Left-pads with zeros, so "7" becomes "0007". The new text fires TextChanged,
                    ' which runs the lookup once the length reaches MaxLength.
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case txtCc2.MaxLength
                    txtCc3.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        Select Case e.KeyChar
            Case vbCr, vbTab, Chr(27)
                e.Handled = True
            Case Else
                If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                    e.Handled = True
                End If
        End Select
    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        ' Up or Escape returns to the previous box; the same pattern is used for boxes 3 and 4.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If
    End Sub

    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        ' Keeps the subaccount box from being entered while the major account box is empty.
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same as txtCc2_TextChanged for the three-level code "XXXX YYYY ZZZZ".
    ''' </summary>
    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub @Cta"
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblDesc.Text = strCtaM123.Trim
                txtCc4.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                    "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Dim intLenCta As Integer = Len(txtCc3.Text)
            Select Case intLenCta
                ' Enter on an empty third box asks for the two-level account. For example, "1100"
                ' and "0001" give strClave "11000001", and Verifica_Cc checks for 14-character
                ' children of "1100 0001".
                Case 0
                    Verifica_Cc()
                    If bolExisteNivInf = True Then
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & _
                            "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                            "tiene subcuentas. ", "Cuenta contable no autorizada", _
                            MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        txtCc3.Focus()
                        Exit Sub
                    End If
                    If bolExisteCnt = False Then
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                            "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        ' Clears txtCc2 rather than txtCc3 so the user re-enters the subaccount
                        ' that was not found.
                        txtCc2.Text = ""
                        txtCc2.Focus()
                        Exit Sub
                    End If
                Case 1, 2, 3
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        End If

    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        Select Case e.KeyChar
            Case vbCr, vbTab, Chr(27)
                e.Handled = True
            Case Else
                If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                    e.Handled = True
                End If
        End Select

    End Sub

    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If

    End Sub

    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        ' If txtCc2 is empty, focus goes to txtCc1 when that is empty, otherwise to txtCc2. txtCc2
        ' is cleared when txtCc1 is not exactly four characters; that also happens when txtCc2 has
        ' text.
        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
                Exit Sub
            End If
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
                Exit Sub
            End If
            Exit Sub
        Else
            If Len(txtCc1.Text) = 4 Then
                txtCc3.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the other TextChanged handlers for the full four-level code. It also copies the name
    ''' to strDesc and does not move focus, since this is the last box.
    ''' </summary>
    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If Len(txtCc4.Text) = txtCc4.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub @Cta"
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblDesc.Text = strCtaM123.Trim
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                    "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Dim intLenCta As Integer = Len(txtCc4.Text)
            Select Case intLenCta
                ' Same checks as in txtCc3_KeyDown for the three-level account. A missing account
                ' clears this box.
                Case 0
                    Verifica_Cc()
                    If bolExisteNivInf Then
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & _
                            "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                            "tiene subcuentas. ", "Cuenta contable no autorizada", _
                            MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        txtCc4.Focus()
                        Exit Sub
                    End If
                    If bolExisteCnt = False Then
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                            "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        txtCc4.Text = ""
                        txtCc4.Focus()
                        Exit Sub
                    End If
                Case 1, 2, 3
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                Case txtCc4.MaxLength
                    ' A full fourth box reruns Verifica_Cc, which refreshes lblDesc and the flags;
                    ' the result is not acted on here.
                    Verifica_Cc()
            End Select
        End If
    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        Select Case e.KeyChar
            Case vbCr, vbTab, Chr(27)
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                    ' Accepted characters are passed to the form's own OnKeyPress, which raises
                    ' the form's KeyPress event with the same arguments.
                    MyBase.OnKeyPress(e)
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        ' Acts only when txtCc3 is empty, sending focus back to the earliest box that still needs
        ' input.
        If Len(txtCc3.Text) = 0 Then
            If Len(txtCc2.Text) = 0 Then
                If Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                    Exit Sub
                Else
                    txtCc2.Focus()
                    Exit Sub
                End If
            Else
                txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub Leer_NomCta()
        Try
            ' Uses its own connection because it is reached from TextChanged while Leer_Parametros
            ' still holds cnnBDCnt open with a reader.
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlClient.SqlCommand(strNomCta, cnnBDCntNomCta)
            cmdNomCta.Parameters.AddWithValue("@Cta", ValorParametro(strCtaContab))
            ' When the procedure returns no row, ExecuteScalar gives Nothing. If the call throws,
            ' strCtaM123 is cleared, so callers testing it against Nothing see no name.
            strCtaM123 = cmdNomCta.ExecuteScalar
        Catch Exc As Exception
            strCtaM123 = Nothing
            MessageBox.Show(Exc.Message.ToString)
            Exit Sub
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up strCtaContab in CntCat. It puts column 1 of the row into strDesc and sets
    ''' bolExisteCnt. strDesc is cleared before the Try, so a failure leaves it empty.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = @Cta"
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@Cta", ValorParametro(strCtaContab))
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows AndAlso darCuenta.Read Then
                strDesc = darCuenta.GetString(1).Trim()
                bolExisteCnt = True
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
            Exit Sub
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the spaced code from the boxes and sets bolExisteNivInf and bolExisteCnt. Along the
    ''' way it shows the descriptions of the levels above in lblDesc.
    ''' </summary>
    Private Sub Verifica_Cc()
        ' Digits only, without spaces. For example, "1100", "0001", "0005", "" give
        ' "110000010005", which has length 12.
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        ' With empty boxes it returns without touching the flags, so they keep their previous
        ' values.
        If Len(strClave) = 0 Then
            txtCc1.Focus()
            Exit Sub
        Else
            Agregar_espacios()
        End If
        lblDesc.Text = ""
        ' Default True: any digit count other than 8, 12 or 16, such as a lone four-digit major
        ' account, is treated as having subaccounts.
        bolExisteNivInf = True
        Select Case Len(strClave)
            ' Eight digits: the major account's description is shown, then the check looks for any
            ' 14-character code beginning with the nine-character "XXXX YYYY".
            Case 8 'Se requiere Validar cuenta y subcuenta
                ' strCtaContabAnt saves the full code because Leer_CtaContab reads strCtaContab;
                ' the code is restored after each partial read.
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblDesc.Text = strDesc
                strCtaContab = strCtaContabAnt
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = @Cta" & _
                " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""   'Validar si la subcuenta tiene ramificaciones
                Leer_NivelInf()
            ' Twelve digits: the major and subaccount descriptions are read in turn, leaving the
            ' subaccount's in lblDesc. Then any 19-character child of the 14-character code is
            ' looked for.
            Case 12 'Se requiere Validar cuenta y subcuentas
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
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = @Cta" & _
                " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""   'Validar si la subcuenta tiene ramificaciones
                Leer_NivelInf()
            ' Sixteen digits: the three upper levels are read for display. No query follows,
            ' because the fourth level is the last and the flag is set False.
            Case 16 'Se requiere Validar cuenta, subcuenta y subsubcuentas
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
        ' The final read of the full code sets bolExisteCnt and strDesc for the callers' messages.
        ' It does not change lblDesc.
        Leer_CtaContab()
    End Sub

    ''' <summary>
    ''' Converts the digit string into the spaced form used in CntCat. For example, "110000010005"
    ''' becomes "1100 0001 0005".
    ''' </summary>
    Private Sub Agregar_espacios()
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        strCtaContab = ""
        Dim intLenCta As Integer = Len(strClave)
        Select Case intLenCta
            ' Lengths 1, 2 and 4 keep up to four digits. Any other length not listed leaves
            ' strCtaContab empty, so the following CntCat lookup sends NULL.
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
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            cmdNivInf.Parameters.AddWithValue("@Cta", ValorParametro(strCtaContab))
            dapNivInf.SelectCommand = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader()
            If darNivInf.HasRows Then
                bolExisteNivInf = True
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
            Exit Sub
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the major account's name for txtCc1. It leaves the result in strCtaM123 for
    ''' ValidaCtaContab and blanks lblDesc when no name is found.
    ''' </summary>
    Private Sub Exhibe_Mayor()
        strCtaContab = txtCc1.Text
        strNomCta = "EXEC sp_NomMayor @Cta"
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Same as Exhibe_Mayor for the two-level code.
    ''' </summary>
    Private Sub Exhibe_Sub1()
        strCtaContab = txtCc1.Text & " " & txtCc2.Text
        strNomCta = "EXEC sp_NomSub @Cta"
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Same as Exhibe_Mayor for the three-level code.
    ''' </summary>
    Private Sub Exhibe_Sub2()
        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
        strNomCta = "EXEC sp_NomSubSub @Cta"
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Same as Exhibe_Mayor for the full four-level code.
    ''' </summary>
    Private Sub Exhibe_Sub3()
        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
        strNomCta = "EXEC sp_NomSubSubSub @Cta"
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If

    End Sub


    ''' <summary>
    ''' Validates the code in the four boxes and sets bolExisteRegistro. The result is False
    ''' when a level name is missing or the account still has children.
    ''' </summary>
    Private Function ValidaCtaContab() As Boolean
        ' Trailing empty boxes add spaces that Trim removes, so "1100", "0001", "", "" give "1100
        ' 0001", which has length 9.
        strCtaContab = (txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text).Trim
        ' Each Exhibe call overwrites strCtaM123, so the test below sees the name of the deepest
        ' level looked up. Both other branches set "", which that test treats as missing.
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
            Case 5, 7, 8, 10, 12, 13, 15, 17, 18
                strCtaM123 = ""
            Case Else
                strCtaM123 = ""
        End Select
        ' "= Nothing" is a VB string comparison, so an empty name is rejected just like a null
        ' one.
        If strCtaM123 = Nothing Then
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            bolExisteRegistro = False
            Return False
        End If
        ' A four-character major account leaves bolExisteNivInf True and is rejected. A full
        ' 19-character code sets it False and passes.
        Verifica_Cc()
        If bolExisteNivInf = True Then
            MessageBox.Show("Sólo se permiten cuentas contables de último nivel." & Chr(13) & _
                "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                "tiene subcuentas. ", "Cuenta contable no autorizada", _
                MessageBoxButtons.OK, MessageBoxIcon.Stop)
            bolExisteRegistro = False
            Return False
        End If
        bolExisteRegistro = True
        Return True
    End Function
    ''' <summary>
    ''' Turns a value into a SQL literal. Blank input becomes the unquoted keyword NULL. Quotes are
    ''' doubled before wrapping, so a'b gives 'a''b', and "0001" gives '0001'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")
    End Function
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function
#End Region

End Class
End Namespace
