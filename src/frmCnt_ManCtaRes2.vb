' Lets the user pick or type the result account kept in the CntPrm row with key "0001", then saves
' it to CntPrm_CtaRes. At load the saved key is split into four four-digit boxes. As a box fills,
' a stored procedure for that level returns the account name, and Verifica_Cc with Leer_NivelInf
' checks CntCat for sub-accounts. On save, ValidaCtaContab repeats those checks, Grabar_parametros
' builds an UPDATE that Actualiza_datos runs, and a security log entry follows. Methods pass data
' through shared form fields such as strCtaContab, strClave, strCtaM123, strDesc and the bolExiste
' flags, so callers must set what a method reads before calling it and read what it writes
' straight after.
Namespace TeldeLio
Public Class frmCnt_ManCtaRes2

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#Region "Objetos y Variables"
    Dim claExhibeLogo As New claseExhibeLogo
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

    Dim cmdDatos As New SqlClient.SqlCommand
    Dim darDatos As SqlClient.SqlDataReader
    Dim strDatos As String

    Dim strPrm As String
    ''' <summary>
    ''' Key of the parameters row. Verifica_Cc and Agregar_espacios reuse this field for the typed
    ''' account digits, so Grabar_parametros sets it back to "0001" before building its UPDATE.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim bolExisteRegistro As Boolean
    Dim bolErrorGrabar As Boolean
    Dim MsgErr(10) As String
    Dim strClaveParametros As String
    Dim intMensaje As Integer
    Dim intI As Integer
    Dim respuesta
    Dim bolNuevoCdx As Boolean
    ''' <summary>
    ''' Working account key in the spaced layout, e.g. "1234 5678 9012", so its length is 4, 9, 14
    ''' or 19. Many lookup methods overwrite it, which is why callers park it in strCtaContabX or
    ''' strCtaContabAnt and restore it afterwards.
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
    ''' Name returned by the last Leer_NomCta. Nothing and an empty string both count as not found,
    ''' because VB string comparison treats Nothing as equal to "".
    ''' </summary>
    Dim strCtaM123 As String
    ''' <summary>
    ''' Description read by Leer_CtaContab and used in the error messages. It is emptied at the
    ''' start of each read.
    ''' </summary>
    Dim strDesc As String
    Dim strDescX As String

    Dim strCtaContabAnt As String
    Dim strNomCtaAnt As String
    Dim staCnx As String

    Dim strCtaCnt As String
    Dim strDesCnt As String
    ''' <summary>
    ''' True when the account in strCtaContab has sub-accounts one level down. Verifica_Cc presets
    ''' it to True, so a key its Select does not handle, such as a lone major account, counts as
    ''' having sub-accounts.
    ''' </summary>
    Dim bolExisteNivInf As Boolean
    ''' <summary>
    ''' Set by Leer_CtaContab: True when CntCat holds a row with exactly the key in strCtaContab.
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

    Dim claRegSeg As New claseRegistraSeguridad
#End Region

    Private Sub frmCnt_ManCtaRes2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modCtaContab = ""
        strClaveParametros = "0001"
        ' The form is cleared first and then filled from the saved row. Setting a box's Text fires
        ' its TextChanged handler, which looks up and shows the name once the box reaches
        ' MaxLength.
        Proceso_Inicializar()
        Leer_Parametros()
        ' Format with "00" turns e.g. "3" into "03". The next line left-pads with zeros when the
        ' trimmed value is still shorter than two characters.
        modMesOpe = Format(Val(modMesOpe), "00")
        modMesOpe = StrDup((2 - Len(modMesOpe.Trim)), "0") + modMesOpe.Trim
        txtCc1.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Buttons are identified by position: index 2 clears the form and index 4 saves. Save
        ' stays disabled after clearing until txtCc1_TextChanged finds an existing major account.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'limpiar
                Proceso_Inicializar()
                tbaPrincipal.Buttons(4).Enabled = False
                txtCc1.Focus()
            Case 4  'grabar
                Try
                    ' A typed account must exist and be of last level; all four boxes empty clear it.
                    If (txtCc1.Text + txtCc2.Text + txtCc3.Text + txtCc4.Text) <> "" AndAlso ValidaCtaContab() = False Then
                        txtCc1.Focus()
                        Exit Sub
                    End If
                    ' Joined with single spaces and trimmed. With only boxes 1 and 2 filled this
                    ' gives "1234 5678", with no trailing spaces left from the empty boxes.
                    modCtaRes = (txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text).Trim
                    modNomCtaCntDep = lblDesc.Text
                    bolErrorGrabar = False
                    Grabar_parametros()
                    If bolErrorGrabar = True Then
                        txtCc1.Focus()
                        Exit Sub
                    End If


                    ' Grabar_parametros and Actualiza_datos show their own errors; a failed update
                    ' leaves above, so this log entry is written only when it went through.
                    strTipo = "M"
                    strActividad = "Modificación: Cuenta de Resultados. " + modCtaRes
                    Registra_seguridad()


                    ' bolExisteRegistro is True when Leer_Parametros found the row at load or
                    ' ValidaCtaContab accepted the typed account. In that case the form closes after
                    ' saving; otherwise it stays open.
                    If bolExisteRegistro = True Then
                        Me.Close()
                    Else
                        txtCc1.Focus()
                    End If
                Catch ex As Exception
                End Try
        End Select
    End Sub

    Private Sub mnuConCatCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        Try
            ' The catalog dialog is modal. The chosen key is read from modClaveCnt after it
            ' closes, and an empty value means nothing to apply.
            Dim frmRes As New frmCnt_CatCtaDesMay
            frmRes.ShowDialog()
            frmRes.Dispose()
            If modClaveCnt = "" Then
                txtCc1.Focus()
                Exit Sub

            End If
            ' Splits the spaced key at positions 1, 6, 11 and 16. For "1234 5678", boxes 3 and 4
            ' get "" because Mid past the end returns an empty string. Each assignment fires that
            ' box's TextChanged lookup.
            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            txtCc3.Text = Mid(modClaveCnt, 11, 4)
            txtCc4.Text = Mid(modClaveCnt, 16, 4)

            lblDesc.Text = ""

            ' Verifica_Cc rewrites strCtaContab, so the picked key is kept in strCtaContabX and
            ' put back for the length test below.
            strCtaContab = modClaveCnt
            strCtaContabX = strCtaContab
            Verifica_Cc()
            strCtaContab = strCtaContabX
            ' The spaced length gives the depth: 4, 9, 14 or 19 characters for one to four
            ' segments. Each Exhibe call replaces lblDesc, so the name of the deepest segment is
            ' the one left showing.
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

        Catch ex As Exception
        End Try
    End Sub

#Region "Procedimientos: Parámetros"
    ''' <summary>
    ''' Empties the four boxes and the description. Clearing a box fires its TextChanged handler,
    ''' but at length zero it does not match MaxLength, so no lookup runs.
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
    ''' Loads the saved result account for the key in strClave, fills the four boxes from it and
    ''' sets bolExisteRegistro when the row exists. Any error is shown, and the boxes keep what they
    ''' held.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            'Inicialización
            bolExisteRegistro = False

            'lee los datos
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' PreparaStr quotes the key, so the statement ends in WHERE CntPrm_Cve = '0001'.
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " + PreparaStr(strClave)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()

            If darCnt.HasRows AndAlso darCnt.Read Then
                Try
                    ' Reads the account by column position 10 of SELECT *, so a change in CntPrm's
                    ' column order changes what is loaded. A NULL there, as saved with all four
                    ' boxes empty, reads as no account.
                    strCtaContab = If(darCnt.IsDBNull(10), "", darCnt.GetString(10).Trim)
                    strCtaContabX = strCtaContab
                    ' The saved value uses the spaced layout, so the segments start at positions
                    ' 1, 6, 11 and 16.
                    txtCc1.Text = Mid(strCtaContabX, 1, 4)
                    txtCc2.Text = Mid(strCtaContabX, 6, 4)
                    txtCc3.Text = Mid(strCtaContabX, 11, 4)
                    txtCc4.Text = Mid(strCtaContabX, 16, 4)
                    bolExisteRegistro = True

                Catch Ex As Exception
                    MessageBox.Show(Ex.Message.ToString, "Status", _
                                         MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, "Status", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Reader and connection are released whether or not the read succeeded. The next
            ' method that opens cnnBDCnt assigns the connection string again.
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the statement already placed in strDatos on a newly opened cnnBDCnt. On any failure it
    ''' sets bolErrorGrabar, which the save path checks to stop, and shows the error number and
    ''' text.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            ' Each method that uses the shared connection disposes it at the end, so the
            ' connection string is assigned again before every Open.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            bolErrorGrabar = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the key from the boxes into CntPrm_CtaRes of the row keyed "0001". Only
    ''' Actualiza_datos sets bolErrorGrabar, so the caller clears it beforehand.
    ''' </summary>
    Private Sub Grabar_parametros()
        Try

            ' Not trimmed here because PreparaStr trims. "1234 5678  " becomes '1234 5678', and
            ' four empty boxes give three spaces, which PreparaStr turns into NULL.
            strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text
            ' Verifica_Cc may have replaced strClave with account digits during validation, so the
            ' row key is restored before the WHERE clause is built.
            strClave = "0001"
            strPrm = "UPDATE CntPrm SET CntPrm_CtaRes = " + PreparaStr(strCtaContab) + " WHERE CntPrm_Cve = " + PreparaStr(strClave)
            dapCnt.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            strDatos = strPrm
            Actualiza_datos()
            ' A beep is the only sign of success.
            If bolErrorGrabar = False Then Beep()

        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, "Status", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try
    End Sub

#End Region


#Region "Procedimientos: Cuentas contables"

    ''' <summary>
    ''' TextChanged fires on every change, including assignments from code. The lookup runs only
    ''' once the box holds MaxLength characters.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            ' sp_NomMayor returns the major account's name. A missing or empty result means the
            ' account does not exist.
            strNomCta = "EXEC sp_NomMayor " + PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblDesc.Text = strCtaM123.Trim
                ' Finding a major account is what enables the save button.
                tbaPrincipal.Buttons(4).Enabled = True
                txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The digits are kept but selected, so the next keystroke replaces them.
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        ' Enter or Down moves on only when the box holds a full four-digit major account.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        ' Enter, Tab and Escape are swallowed because navigation is done in KeyDown and KeyUp. Any
        ' other character that is neither numeric nor a control key such as Backspace is
        ' discarded.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text
            ' The sub-account key is major plus sub, e.g. "1234 5678", passed to sp_NomSub.
            strNomCta = "EXEC sp_NomSub " + PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblDesc.Text = strCtaM123.Trim
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing the box fires TextChanged again, but at length zero no new lookup runs.
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Dim intX As Integer = Len(txtCc2.Text)
            ' An empty second box means stopping at the major account, which is refused.
            ' Leer_CtaContab is called only to fetch the major account's description into strDesc
            ' for the message.
            If intX = 0 Then
                strCtaContab = txtCc1.Text
                Leer_CtaContab()
                MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " + Chr(13) + "La cuenta " + txtCc1.Text + " " + strDesc + Chr(13) + "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc2.Focus()
            ElseIf intX = 1 OrElse intX = 2 OrElse intX = 3 Then
                ' Left-pads a short entry to four digits, e.g. "7" becomes "0007". The assignment
                ' fires TextChanged, which looks up the sub-account when the box is full.
                txtCc2.Text = StrDup((4 - Len(txtCc2.Text)), "0") + txtCc2.Text
            ElseIf intX = txtCc2.MaxLength Then
                txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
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
        ' Focus is sent back to the first box while it is empty, so segments are entered in order.
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If
    End Sub

    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text
            ' sp_NomSubSub takes the three-segment key, e.g. "1234 5678 9012".
            strNomCta = "EXEC sp_NomSubSub " + PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblDesc.Text = strCtaM123.Trim
                txtCc4.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Dim intX As Integer = Len(txtCc3.Text)
            ' Leaving the third box empty means accepting the two-segment account. Verifica_Cc
            ' sets bolExisteNivInf and bolExisteCnt. For "1234" and "5678", strClave is "12345678"
            ' (length 8), so CntCat is searched for 14-character keys starting with "1234 5678".
            If intX = 0 Then
                Verifica_Cc()
                If bolExisteNivInf = False Then
                    If bolExisteCnt = False Then
                        MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' The second segment is discarded so that another one can be typed.
                        txtCc2.Text = ""
                        txtCc2.Focus()
                    Else
                        ' The account exists and has no sub-accounts, so nothing more is done
                        ' here.
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." + Chr(13) + "La cuenta " + Chr(13) + strCtaContab + " " + strDesc + Chr(13) + "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc3.Focus()
                End If
            ElseIf intX = 1 OrElse intX = 2 OrElse intX = 3 Then
                txtCc3.Text = StrDup((4 - Len(txtCc3.Text)), "0") + txtCc3.Text
            ElseIf intX = txtCc3.MaxLength Then
                txtCc4.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If
    End Sub

    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        ' Focus goes to the first earlier box that is empty. The second box is also cleared when
        ' the first does not hold four digits.
        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            Else
                If Len(txtCc1.Text) = 4 Then
                    txtCc2.Focus()
                Else
                    txtCc2.Text = ""
                    txtCc2.Focus()
                End If
            End If
        Else
            If Len(txtCc1.Text) = 4 Then
                txtCc3.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If Len(txtCc4.Text) = txtCc4.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text
            ' The full four-segment key goes to sp_NomSubSubSub. The name is also kept in strDesc,
            ' and focus does not move because this is the last box.
            strNomCta = "EXEC sp_NomSubSubSub " + PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblDesc.Text = strCtaM123.Trim
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Dim intX As Integer = Len(txtCc4.Text)
            ' With the fourth box empty, the three-segment account is accepted only if it exists
            ' and has no sub-accounts. Verifica_Cc at length 12 looks for 19-character keys under
            ' it.
            If intX = 0 Then
                Verifica_Cc()
                If bolExisteNivInf = False Then
                    If bolExisteCnt = False Then
                        MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Text = ""
                        txtCc4.Focus()
                    Else
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." + Chr(13) + "La cuenta " + Chr(13) + strCtaContab + " " + strDesc + Chr(13) + "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc4.Focus()
                End If
            ElseIf intX = 1 OrElse intX = 2 OrElse intX = 3 Then
                txtCc4.Text = StrDup((4 - Len(txtCc4.Text)), "0") + txtCc4.Text
            ElseIf intX = txtCc4.MaxLength Then
                ' With all four segments filled, Verifica_Cc takes its 16-digit branch. That
                ' branch reads the names of the three parents and marks the account as having no
                ' sub-accounts.
                Verifica_Cc()
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' Allowed keys are also passed to the form's own OnKeyPress.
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
        ' Focus is redirected to the first empty earlier box. When the third box holds text, focus
        ' stays here.
        If Len(txtCc3.Text) = 0 Then
            If Len(txtCc2.Text) = 0 Then
                If Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    txtCc2.Focus()
                End If
            Else
                txtCc3.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the EXEC statement in strNomCta and stores the first column of the first row in
    ''' strCtaM123. With no row, ExecuteScalar returns Nothing and CStr keeps it as Nothing. An
    ''' exception also leaves Nothing after showing its message, so callers treat both as not found.
    ''' </summary>
    Private Sub Leer_NomCta()
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlClient.SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = CStr(cmdNomCta.ExecuteScalar)
        Catch ex As Exception
            strCtaM123 = Nothing
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the exact key in strCtaContab in CntCat. On a hit it sets bolExisteCnt and takes
    ''' the description from column position 1, the second column of SELECT *. strDesc is emptied
    ''' first, so a miss or an error leaves it empty.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " + PreparaStr(strCtaContab)
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows AndAlso darCuenta.Read Then
                strDesc = darCuenta.GetString(1).Trim
                bolExisteCnt = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Classifies the typed key by its digit count and decides whether it has sub-accounts.
    ''' strClave joins the boxes without spaces, Agregar_espacios rebuilds the spaced key in
    ''' strCtaContab, and lblDesc ends with the description of the last parent read.
    ''' </summary>
    Private Sub Verifica_Cc()
        strClave = (txtCc1.Text.Trim + txtCc2.Text.Trim + txtCc3.Text.Trim + txtCc4.Text.Trim).Trim
        ' All boxes empty: there is nothing to check.
        If Len(strClave) = 0 Then
            txtCc1.Focus()
        Else
            Agregar_espacios()
            lblDesc.Text = ""
            ' Preset to True, so a lone four-digit major account falls through the Select still
            ' marked as having sub-accounts, and ValidaCtaContab rejects it.
            bolExisteNivInf = True
            Select Case Len(strClave)
                Case 8  'subcuenta 2do nivel
                    ' Each parent lookup overwrites strCtaContab, so the full key is parked in
                    ' strCtaContabAnt and restored after the lookup.
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblDesc.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Children of "1234 5678" are the keys whose first 9 characters match and
                    ' whose length is 14, that is, three segments.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " + PreparaStr(strCtaContab) + " AND LEN(CntCat_Clave)= " + PreparaStr("14") + ""
                    Leer_NivelInf()


                Case 12 'subsubcuenta 2do nivel
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()

                    lblDesc.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) + " " + Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()

                    lblDesc.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Children of a three-segment key are the 19-character keys sharing its first
                    ' 14 characters.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " + PreparaStr(strCtaContab) + " AND LEN(CntCat_Clave)= " + PreparaStr("19") + ""
                    Leer_NivelInf()


                Case 16 'subsubsubcuenta 2do nivel
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    lblDesc.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) + " " + Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    lblDesc.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) + " " + Mid(strCtaContab, 6, 4) + " " + Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    lblDesc.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Four segments is the deepest level, so no children query is run.
                    bolExisteNivInf = False
            End Select
            ' The account itself is read last, so bolExisteCnt and strDesc refer to the full key
            ' rather than a parent.
            Leer_CtaContab()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds strCtaContab from the digits in strClave, inserting a space every four characters:
    ''' "1234567890123456" becomes "1234 5678 9012 3456". One or two digits are copied unchanged,
    ''' and any length not listed leaves strCtaContab empty.
    ''' </summary>
    Private Sub Agregar_espacios()
        'Combina: txtCc1, txtCc2, txtCc3, txtCc4
        strClave = (txtCc1.Text.Trim + txtCc2.Text.Trim + txtCc3.Text.Trim + txtCc4.Text.Trim).Trim
        strCtaContab = ""
        Select Case Len(strClave)
            Case 1, 2, 4 'cuenta de mayor
                strCtaContab = Mid(strClave, 1, 4)
            Case 8 'subcuenta de 1 o mas niveles
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4)
            Case 12
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4) + " " + Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4) + " " + Mid(strClave, 9, 4) + " " + Mid(strClave, 13, 4)
        End Select
    End Sub

    ''' <summary>
    ''' Runs the children query in strNivInf on its own connection and checks only whether any row
    ''' came back. bolExisteNivInf is cleared first, so an error leaves it False.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader()
            If darNivInf.HasRows Then bolExisteNivInf = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the major account's name for the first box, or clears the label when nothing is found.
    ''' strCtaContab and strCtaM123 keep this level's key and result, which ValidaCtaContab relies
    ''' on.
    ''' </summary>
    Private Sub Exhibe_Mayor()
        strCtaContab = txtCc1.Text
        strNomCta = "EXEC sp_NomMayor " + PreparaStr(strCtaContab)
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same as Exhibe_Mayor for the two-segment key, using sp_NomSub.
    ''' </summary>
    Private Sub Exhibe_Sub1()
        strCtaContab = txtCc1.Text + " " + txtCc2.Text
        strNomCta = "EXEC sp_NomSub " + PreparaStr(strCtaContab)
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Same for the three-segment key, using sp_NomSubSub.
    ''' </summary>
    Private Sub Exhibe_Sub2()
        strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text
        strNomCta = "EXEC sp_NomSubSub " + PreparaStr(strCtaContab)
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same for the full four-segment key, using sp_NomSubSubSub.
    ''' </summary>
    Private Sub Exhibe_Sub3()
        strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text
        strNomCta = "EXEC sp_NomSubSubSub " + PreparaStr(strCtaContab)
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Save-time check that the typed account exists and has no sub-accounts. The Exhibe calls run
    ''' from the top level down, and only the deepest result left in strCtaM123 is tested. It sets
    ''' bolExisteRegistro to the outcome, which the save handler uses to decide whether to close the
    ''' form.
    ''' </summary>
    Private Function ValidaCtaContab() As Boolean
        strCtaContab = (txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text).Trim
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
                ' Any other length is treated as not found. A short second segment is one example:
                ' "1234" and "56" give "1234 56", which is 7 characters.
                strCtaM123 = ""
        End Select
        If strCtaM123 = Nothing Then
            MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolExisteRegistro = False
            Return False
        Else
            ' For "1234 5678", Verifica_Cc searches for 14-character keys under it, and any hit
            ' refuses the save. A lone "1234" is always refused here because Verifica_Cc leaves
            ' bolExisteNivInf True.
            Verifica_Cc()
            If bolExisteNivInf = True Then
                MessageBox.Show("Sólo se permiten cuentas contables de último nivel." + Chr(13) + "La cuenta " + Chr(13) + strCtaContab + " " + strDesc + Chr(13) + "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolExisteRegistro = False
                Return False
            End If
            bolExisteRegistro = True
            Return True
        End If
    End Function

#End Region

    ''' <summary>
    ''' Turns a value into a SQL literal for the concatenated statements. Blank or all-space input
    ''' becomes the unquoted word NULL. Anything else has each single quote doubled, is trimmed and
    ''' is wrapped in quotes, so 12'3 becomes '12''3'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
End Class
End Namespace
