' Lets the user choose the accounting account kept in the ActPrm row with key 0001 (columns
' ActPrm_CtaDep and ActPrm_DesDep) and saves it back. The account is typed as up to four
' four-digit segments or picked from a catalog dialog. Each completed segment is named through a
' stored procedure on the accounting database, and Verifica_Cc checks CntCat for the account and
' for child accounts one level down. On load the form tests the connection to the assets database
' and keeps the result in staCnx, which decides whether the stored account is shown and whether
' saving validates the account or writes NULLs. Most helpers talk through shared fields rather
' than arguments, chiefly strCtaContab, strCtaM123, strDesc and bolExisteNivInf, so callers set
' them just before each call and read them just after.
Imports System.Data.SqlClient
Namespace TeldeLio
Public Class frmCnt_ManCtaDep
    Inherits System.Windows.Forms.Form
    '-- Variables y constantes privadas 

    '-- Conexiones a Bases de Datos SQL   
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    ''' <summary>
    ''' The connections in use get their connection string and are opened inside one helper call
    ''' each, then closed and disposed in that call's Finally, so none stays open between events.
    ''' </summary>
    Dim cnnBDAct As New SqlConnection
    Dim cnnBDCntMay As New SqlConnection
    Dim cnnBDCntSubCta As New SqlConnection

    Dim dapAct As New SqlDataAdapter
    Dim dasAct As New DataSet
    Dim darAct As SqlDataReader
    Dim cmdAct As New SqlCommand
    Dim davAct As New DataView
    Dim strAct As String

    Dim dapCnt As New SqlDataAdapter
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand

    Dim dapMay As New SqlDataAdapter
    Dim dasMay As New DataSet
    Dim datMay As New DataTable
    Dim strMay As String

    Dim dapSubCta As New SqlDataAdapter
    Dim cmdSubCta As New SqlCommand
    Dim dasSubCta As New DataSet
    Dim davSubCta As New DataView
    Dim datSubCta As New DataTable
    Dim strSubCta As String

    Dim cmdDatos As New SqlCommand
    Dim darDatos As SqlDataReader
    Dim strDatos As String
    Dim strPrm As String
    ''' <summary>
    ''' Starts as the parameter key, but Verifica_Cc and Agregar_espacios overwrite it with the
    ''' segment digits joined without spaces, e.g. 1105 and 0001 give 11050001, until
    ''' Grabar_parametros sets it back.
    ''' </summary>
    Dim strClave As String = "0001"

    ''' <summary>
    ''' Set True only by ValidaCtaContab on success; Leer_Parametros clears it, so when validation
    ''' is skipped the form stays open after saving.
    ''' </summary>
    Dim bolExisteRegistro As Boolean
    ''' <summary>
    ''' Raised by Actualiza_datos when the UPDATE throws; the save button checks it to stop before
    ''' logging.
    ''' </summary>
    Dim bolErrorGrabar As Boolean
    Dim MsgErr(10) As String
    Dim strClaveParametros As String
    Dim intMensaje As Integer
    Dim intI As Integer
    Dim respuesta
    Dim bolNuevoCdx As Boolean

    '-- Variables y constantes privadas para búsqueda de cuentas contables
    Dim strCtaContab As String
    ''' <summary>
    ''' Holds a copy of strCtaContab across calls that overwrite it, as in the catalog handler
    ''' around Verifica_Cc, and holds the stored key split into the boxes by Leer_Parametros.
    ''' </summary>
    Dim strCtaContabX As String
    Dim strCtaContabY As String
    Dim bolExisteMay As Boolean
    Dim bolExisteSubCta As Boolean
    Dim cnnBDCnt2 As New SqlConnection

    Dim cnnBDCntNomCta As New SqlConnection
    Dim cmdNomCta As New SqlCommand
    Dim strNomCta As String
    ''' <summary>
    ''' Name returned by the last Leer_NomCta call, or Nothing when the procedure gave no row or
    ''' failed. Tests written as strCtaM123 = Nothing also match an empty string, because VB string
    ''' comparison treats Nothing as empty.
    ''' </summary>
    Dim strCtaM123 As String
    Dim strDesc As String
    Dim strDescX As String
    ''' <summary>
    ''' Keeps the full spaced key while Verifica_Cc points strCtaContab at a shorter prefix for
    ''' Leer_CtaContab.
    ''' </summary>
    Dim strCtaContabAnt As String
    Dim strNomCtaAnt As String

    ''' <summary>
    ''' "1" when the assets database answered the test open in Conexion_a_Activos, "0" otherwise; it
    ''' must be set before Leer_Parametros and Grabar_parametros read it.
    ''' </summary>
    Dim staCnx As String
    Dim strCtaCnt As String
    Dim strDesCnt As String

    ''' <summary>
    ''' True when the account has child accounts one level down; Verifica_Cc presets it True, so
    ''' lengths it has no case for count as having children.
    ''' </summary>
    Dim bolExisteNivInf As Boolean
    ''' <summary>
    ''' Set by Leer_CtaContab: True when CntCat has a row whose key is exactly strCtaContab.
    ''' </summary>
    Dim bolExisteCnt As Boolean

    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String

    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String

    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strNomMay As String
    Dim strNomSubCta As String

    Dim claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Conexion_a_Activos must run before Leer_Parametros because staCnx, set there, decides
    ''' whether the stored account is loaded into the boxes.
    ''' </summary>
    Private Sub frmCnt_ManCtaDep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modCtaContab = ""
        strClaveParametros = "0001"
        Proceso_Inicializar()
        Conexion_a_Activos()
        Leer_Parametros()
        ' Normalizes the operation month to two digits, e.g. "3" becomes "03".
        modMesOpe = Format(Val(modMesOpe), "00")
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
        txtCc1.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are matched by their index in the toolbar collection, so inserting or reordering
        ' buttons changes which case runs; index 4 is also the button enabled and disabled
        ' elsewhere.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Click en botón limpiar
                Proceso_Inicializar()
                ' The save button stays disabled until txtCc1_TextChanged finds a known major
                ' account.
                tbaPrincipal.Buttons.Item(4).Enabled = False
                txtCc1.Focus()
            Case 4 ' Click en botón grabar
                Try
                    ' Joins the segments with single spaces and trims the tail, e.g. 1105, 0001
                    ' and two empty boxes give "1105 0001", the same spaced form used for CntCat
                    ' keys and the name procedures.
                    modCtaCntDep = (txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text).Trim
                    ' The description saved is whatever lblDesc shows now, taken before validation
                    ' redraws the label.
                    modNomCtaCntDep = lblDesc.Text
                    bolErrorGrabar = False
                    ' Grabar_parametros can return after a failed validation without setting
                    ' bolErrorGrabar; in that case ValidaCtaContab has left bolExisteRegistro
                    ' False.
                    Grabar_parametros()
                    If bolErrorGrabar = True Then
                        txtCc1.Focus()
                        Exit Sub
                    End If
                    strTipo = "M"
                    strActividad = "Modificación: Cuenta de Iva. " + modCtaCntDep
                    ' The activity is logged unless the update failed;
                    ' bolExisteRegistro only decides whether the form closes.
                    Call Registra_seguridad()
                    If bolExisteRegistro = True Then
                        Close()
                    Else
                        txtCc1.Focus()
                    End If
                Catch ex As Exception
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Shows the catalog dialog modally and reads the choice from modClaveCnt, where empty means
    ''' nothing was picked.
    ''' </summary>
    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        Try
            Dim frmCatalogo As New frmCnt_CatCtaDesMay()
            frmCatalogo.ShowDialog()
            frmCatalogo.Dispose()
            If modClaveCnt = "" Then
                txtCc1.Focus()
            Else
                ' Cuts the spaced key at positions 1, 6, 11 and 16, e.g. "1105 0001 0002" gives
                ' 1105, 0001, 0002 and an empty fourth box, since Mid past the end returns an
                ' empty string. Each assignment also fires that box's TextChanged lookup.
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
                txtCc2.Text = Mid(modClaveCnt, 6, 4)
                txtCc3.Text = Mid(modClaveCnt, 11, 4)
                txtCc4.Text = Mid(modClaveCnt, 16, 4)
                lblDesc.Text = ""
                strCtaContab = modClaveCnt
                ' Verifica_Cc rebuilds strCtaContab from the boxes, so the picked key is saved
                ' before it and restored after it.
                strCtaContabX = strCtaContab
                Verifica_Cc()
                strCtaContab = strCtaContabX
                ' Looks up names down to the deepest level present so lblDesc ends with that
                ' level's name; 4, 9, 14 and 19 are the lengths of one to four spaced segments.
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

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the segment boxes and the description; the save button state is left to the caller.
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
    ''' Reads the ActPrm row with key 0001 and loads the account (ordinal 4) and its description
    ''' (ordinal 5) into the local copies and into modCtaCntDep and modNomCtaCntDep.
    ''' </summary>
    Private Sub Leer_Parametros()

        Try

            bolExisteRegistro = False
            cnnBDAct.ConnectionString = modstrcnnBDAct
            cnnBDAct.Open()
            strPrm = "SELECT * " + _
            "FROM ActPrm " + _
            "WHERE ActPrm_Cve = " + PreparaStr("0001")
            cmdAct = New SqlCommand(strPrm, cnnBDAct)
            dapAct.SelectCommand = New SqlCommand(strPrm, cnnBDAct)
            darAct = cmdAct.ExecuteReader

            If darAct.HasRows = True Then
                If darAct.Read Then
                    Try
                        ' GetString throws on a NULL column, and the catch turns that into empty
                        ' strings for all three fields.
                        strCtaContab = darAct.GetString(4).Trim
                        modCtaCntDep = strCtaContab
                        strCtaContabX = strCtaContab
                    Catch ex As Exception
                        strCtaContab = ""
                        strCtaContabX = ""
                        modCtaCntDep = ""
                    End Try
                    Try
                        strDescX = darAct.GetString(5).Trim
                        modNomCtaCntDep = strDescX
                    Catch ex As Exception
                        strDescX = ""
                        modNomCtaCntDep = ""
                    End Try
                    ' The boxes are filled only when the assets connection test passed; positions
                    ' 1, 6, 11 and 16 skip the separating spaces.
                    If staCnx = "1" Then
                        Try
                            txtCc1.Text = Mid(strCtaContabX, 1, 4)
                            txtCc2.Text = Mid(strCtaContabX, 6, 4)
                            txtCc3.Text = Mid(strCtaContabX, 11, 4)
                            txtCc4.Text = Mid(strCtaContabX, 16, 4)
                            lblDesc.Text = modNomCtaCntDep
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ' Cleanup runs on success and failure; the reader is checked for Nothing because Open
            ' or ExecuteReader may throw before it is assigned.
            cmdAct.Dispose()
            dapAct.Dispose()
            If darAct IsNot Nothing Then
                darAct.Close()
            End If
            cnnBDAct.Close()
            cnnBDAct.Dispose()
        End Try

    End Sub

    Private Sub Actualiza_datos()
        Try
            cnnBDAct.ConnectionString = modstrcnnBDAct
            cnnBDAct.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDAct)
            cmdDatos.Parameters.AddWithValue("@CtaDep", ParametroStr(modCtaCntDep))
            cmdDatos.Parameters.AddWithValue("@DesDep", ParametroStr(modNomCtaCntDep))
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            ' The error is shown here and flagged for the toolbar handler, which then stops before
            ' the security log; Err reflects the caught exception.
            bolErrorGrabar = True
            MessageBox.Show("Error al actualizar datos:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
            cnnBDAct.Close()
            cnnBDAct.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' With the assets connection up, validates the typed account and then writes it; without it,
    ''' both columns are set to NULL because the empty module fields become DBNull in
    ''' Actualiza_datos.
    ''' </summary>
    Private Sub Grabar_parametros()

        If staCnx = "1" Then
            strCtaContab = modCtaCntDep
            strNomCtaAnt = modNomCtaCntDep
            ' On failure ValidaCtaContab has already shown its message and cleared
            ' bolExisteRegistro, so this returns without writing.
            If ValidaCtaContab() = False Then
                Exit Sub
            End If
        End If

        If staCnx = "1" Then
            ' Rebuilt from the boxes after validation, in the same spaced form the toolbar handler
            ' used.
            modCtaCntDep = (txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text).Trim
        Else
            modCtaCntDep = ""
            modNomCtaCntDep = ""
        End If
        Try
            strClave = "0001"
            ' The key is a quoted literal from PreparaStr, while the two values are parameters
            ' bound in Actualiza_datos.
            strPrm = "UPDATE ActPrm " + _
            "SET ActPrm_CtaDep = @CtaDep ," + _
            "ActPrm_DesDep = @DesDep " + _
            "WHERE ActPrm_Cve = " + PreparaStr("0001")
            dapAct.UpdateCommand = New SqlCommand(strPrm, cnnBDAct)
            ' Actualiza_datos takes its SQL from strDatos, so this must be set before the call.
            strDatos = strPrm
            Call Actualiza_datos()
            Beep()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            dapAct.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Fires on every edit but acts only once the box is full; a known major account shows its
    ''' name, enables saving and moves on, otherwise the text is selected for retyping.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            ' Leer_NomCta executes whatever text is in strNomCta with strCtaContab bound to @Cta,
            ' so both are set first.
            strNomCta = "EXEC sp_NomMayor @Cta"
            Call Leer_NomCta()
            If Not strCtaM123 = Nothing Then
                lblDesc.Text = strCtaM123.Trim
                tbaPrincipal.Buttons.Item(4).Enabled = True
                txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        ' Enter or Down advances only when the major segment has four digits; this level gets no
        ' zero padding.
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        ' Enter, Tab and Escape are swallowed, leaving navigation to KeyDown and KeyUp; other keys
        ' get through only if they are digits or control keys such as Backspace.
        If (e.KeyChar = Chr(13)) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the sub-account "XXXX XXXX"; on failure the box is emptied, which fires this
    ''' handler again with length 0, so the lookup does not repeat.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text
            strNomCta = "EXEC sp_NomSub @Cta"
            Call Leer_NomCta()
            If Not strCtaM123 = Nothing Then
                lblDesc.Text = strCtaM123.Trim
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty second segment means the user stopped at a major account, which is refused after
    ''' fetching its description for the message.
    ''' </summary>
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Dim intL As Integer
            intL = Len(txtCc2.Text)
            If intL = 0 Then
                strCtaContab = txtCc1.Text
                Call Leer_CtaContab()
                MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " + vbCr + _
                                "La cuenta " + txtCc1.Text + " " + strDesc + vbCr + _
                                "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                txtCc2.Focus()
            Else
                ' Short entries are left-padded with zeros, e.g. "7" becomes "0007"; that change
                ' fires TextChanged, which looks the segment up once the box is full.
                If intL = 1 Or intL = 2 Or intL = 3 Then
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") + txtCc2.Text
                Else
                    If intL = txtCc2.MaxLength Then
                        txtCc3.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If (e.KeyChar = Chr(13)) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape steps back to the previous segment.
    ''' </summary>
    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Escape) Then
            txtCc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Keeps segments filled in order: the second cannot be entered while the major segment is
    ''' empty.
    ''' </summary>
    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the three-segment key "XXXX XXXX XXXX"; clearing the box on failure does not
    ''' retrigger the lookup.
    ''' </summary>
    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub @Cta"
            Call Leer_NomCta()
            If Not strCtaM123 = Nothing Then
                lblDesc.Text = strCtaM123.Trim
                txtCc4.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty third segment accepts a two-segment account only if it exists and has no
    ''' children: Verifica_Cc sees eight digits and searches for 14-character keys under it, so 1105
    ''' 0001 is refused if 1105 0001 0003 exists.
    ''' </summary>
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Dim intL As Integer
            intL = Len(txtCc3.Text)
            If intL = 0 Then
                Call Verifica_Cc()
                If bolExisteNivInf = False Then
                    ' An existing account with no children is accepted without a message.
                    If bolExisteCnt = True Then
                    Else
                        MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        txtCc2.Text = ""
                        txtCc2.Focus()
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." + vbCr + _
                    "La cuenta " + vbCr + _
                    strCtaContab + " " + strDesc + vbCr + _
                    "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    txtCc3.Focus()
                End If
            Else
                ' Same zero padding as the second segment, e.g. "12" becomes "0012".
                If intL = 1 Or intL = 2 Or intL = 3 Then
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") + txtCc3.Text
                Else
                    If intL = txtCc3.MaxLength Then
                        txtCc4.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If (e.KeyChar = Chr(13)) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Escape) Then
            txtCc2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Redirects focus to the earliest segment that must be filled first, clearing the second
    ''' segment when the major one is incomplete.
    ''' </summary>
    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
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

    ''' <summary>
    ''' Last level: the name is kept in strDesc too, and focus stays here.
    ''' </summary>
    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If Len(txtCc4.Text) = txtCc4.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub @Cta"
            Call Leer_NomCta()
            If Not strCtaM123 = Nothing Then
                lblDesc.Text = strCtaM123.Trim
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as for the third segment one level deeper: with twelve digits Verifica_Cc
    ''' searches for 19-character keys under the account.
    ''' </summary>
    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            Dim intL As Integer
            intL = Len(txtCc4.Text)
            If intL = 0 Then
                Call Verifica_Cc()
                If bolExisteNivInf = False Then
                    If bolExisteCnt = True Then
                    Else
                        MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        txtCc4.Text = ""
                        txtCc4.Focus()
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." + vbCr + _
                    "La cuenta " + vbCr + _
                    strCtaContab + " " + strDesc + vbCr + _
                    "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    txtCc4.Focus()
                End If
            Else
                If intL = 1 Or intL = 2 Or intL = 3 Then
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") + txtCc4.Text
                Else
                    If intL = txtCc4.MaxLength Then
                        ' A full fourth segment is verified again, which redraws lblDesc level by
                        ' level and ends with strDesc and bolExisteCnt for the full key.
                        Call Verifica_Cc()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If (e.KeyChar = Chr(13)) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
                ' Digits and control keys are also passed to the form's OnKeyPress, which raises
                ' the form-level KeyPress event with the same arguments.
                MyBase.OnKeyPress(e)
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Escape) Then
            txtCc3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sends focus to the first empty earlier segment; unlike txtCc3_GotFocus, nothing is cleared.
    ''' </summary>
    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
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

    Private Sub Leer_NomCta()

        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()

            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            cmdNomCta.Parameters.AddWithValue("@Cta", ParametroStr(strCtaContab))
            strCtaM123 = cmdNomCta.ExecuteScalar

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
    ''' Looks up strCtaContab in CntCat by exact key and returns the trimmed second column in
    ''' strDesc and existence in bolExisteCnt; both are reset first, so a failed query leaves them
    ''' empty and False.
    ''' </summary>
    Private Sub Leer_CtaContab()

        strDesc = ""
        Try

            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * " + _
            "FROM CntCat " + _
            "WHERE CntCat_Clave = @Cta"
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@Cta", ParametroStr(strCtaContab))
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader

            If darCuenta.HasRows = True Then
                If darCuenta.Read Then
                    strDesc = darCuenta.GetString(1).Trim
                    bolExisteCnt = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then
                darCuenta.Close()
            End If
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Walks the parent levels of the typed account to redraw lblDesc, searches for children one
    ''' level down when the account has two or three segments, and ends with Leer_CtaContab on the
    ''' full key so strDesc and bolExisteCnt describe it.
    ''' </summary>
    Private Sub Verifica_Cc()
        ' Verificando que la cuenta contable exista en Catalogo de Cuentas 
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim

        ' With every box empty nothing is queried, and bolExisteNivInf and bolExisteCnt keep their
        ' previous values.
        If Len(strClave) = 0 Then
            txtCc1.Focus()
            Exit Sub
        End If

        ' Agregando espacios entre niveles
        Call Agregar_espacios()
        lblDesc.Text = ""
        ' Preset True, so a digit count with no case below, such as a lone four-digit major
        ' account, counts as having children and is rejected as not last level.
        bolExisteNivInf = True

        Select Case Len(strClave)
            Case 8 ' Si se dio nivel superior, verificar nivel inferior
                ' Two segments: show the major account's name, then ask whether any 14-character
                ' key starts with this 9-character one, e.g. 1105 0001 matches 1105 0001 0003.
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblDesc.Text = strDesc
                strCtaContab = strCtaContabAnt
                strNivInf = "SELECT * " + _
                "FROM CntCat " + _
                "WHERE LEFT(CntCat_Clave,9) = @Cta AND LEN(CntCat_Clave)= " + PreparaStr("14") + ""
                Call Leer_NivelInf()

            ' Three segments: names the first two levels in turn, then searches for 19-character
            ' keys under the 14-character one.
            Case 12 ' Si se dio nivel intermedio, verificar nivel inferior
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
                strNivInf = "SELECT * " + _
                "FROM CntCat " + _
                "WHERE LEFT(CntCat_Clave,14) = @Cta AND LEN(CntCat_Clave)= " + PreparaStr("19") + ""
                Call Leer_NivelInf()

            ' Four segments is the deepest level, so the flag is cleared and only the three parent
            ' names are read.
            Case 16 ' Verificando que exista la cuenta en catalogoContable 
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
                bolExisteNivInf = False
        End Select

        ' Runs for every non-empty key and overwrites strDesc with the full account's own
        ' description.
        Leer_CtaContab()

    End Sub

    ''' <summary>
    ''' Turns the joined digits into the spaced key in strCtaContab, e.g. 110500010002 becomes 1105
    ''' 0001 0002. Lengths 1, 2 and 4 keep the digits as they are, and any other count, such as 3 or
    ''' 9, leaves strCtaContab empty.
    ''' </summary>
    Private Sub Agregar_espacios()
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        strCtaContab = ""
        Select Case Len(strClave)
            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case 8
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4)
            Case 12
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4) + " " + Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4) + " " + Mid(strClave, 9, 4) + " " + Mid(strClave, 13, 4)
        End Select
    End Sub

    Private Sub Leer_NivelInf()

        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            cmdNivInf.Parameters.AddWithValue("@Cta", ParametroStr(strCtaContab))
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader

            If darNivInf.HasRows = True Then
                bolExisteNivInf = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then
                darNivInf.Close()
            End If
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Each Exhibe method looks up one level from the boxes and writes its name into lblDesc, or
    ''' clears the label when nothing is found; strCtaM123 keeps the result for the caller.
    ''' </summary>
    Private Sub Exhibe_Mayor()
        strCtaContab = txtCc1.Text
        strNomCta = "EXEC sp_NomMayor @Cta"
        Call Leer_NomCta()
        If Not strCtaM123 = Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If
    End Sub
    Private Sub Exhibe_Sub1()
        strCtaContab = txtCc1.Text + " " + txtCc2.Text
        strNomCta = "EXEC sp_NomSub @Cta"
        Call Leer_NomCta()
        If Not strCtaM123 = Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If
    End Sub
    Private Sub Exhibe_Sub2()
        strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text
        strNomCta = "EXEC sp_NomSubSub @Cta"
        Call Leer_NomCta()
        If Not strCtaM123 = Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If
    End Sub
    Private Sub Exhibe_Sub3()
        strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text
        strNomCta = "EXEC sp_NomSubSubSub @Cta"
        Call Leer_NomCta()
        If Not strCtaM123 = Nothing Then
            lblDesc.Text = strCtaM123.Trim
        Else
            lblDesc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Checked before saving: the account must be found at its deepest level and must have no child
    ''' accounts. Only the last Exhibe call's strCtaM123 is tested, so a 14-character key passes the
    ''' first check when sp_NomSubSub finds it.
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
                ' An empty string here compares equal to Nothing below, so a length other than one
                ' to four spaced segments is reported as nonexistent.
                strCtaM123 = ""
        End Select

        If strCtaM123 = Nothing Then
            MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            bolExisteRegistro = False
            Return False
        End If

        ' Verifica_Cc redraws lblDesc and sets bolExisteNivInf, which rejects any account that
        ' still has child accounts.
        Call Verifica_Cc()
        If bolExisteNivInf = True Then
            MessageBox.Show("Sólo se permiten cuentas contables de último nivel." + vbCr + _
            "La cuenta " + vbCr + _
            strCtaContab + " " + strDesc + vbCr + _
            "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            bolExisteRegistro = False
            Return False
        End If

        bolExisteRegistro = True
        Return True

    End Function

    ''' <summary>
    ''' Builds an SQL literal: blank input gives the bare word NULL; otherwise quotes are doubled
    ''' and the trimmed text is wrapped, e.g. A'B becomes 'A''B'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim + "'"
        End If

    End Function

    ''' <summary>
    ''' Parameter value for AddWithValue: Nothing or blank becomes DBNull.Value, so the column is
    ''' written as NULL; anything else becomes the trimmed text.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object

        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If

    End Function

    ''' <summary>
    ''' Returns an empty string when the assets database opens, and also returns one without trying
    ''' when cnnBDCnt is already open; otherwise returns the exception message. The Finally block
    ''' closes and disposes cnnBDAct even after the successful Return.
    ''' </summary>
    Public Function PruebaConexion_BDAct( _
    Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDCnt.State <> ConnectionState.Open Then
            Try

                cnnBDAct.ConnectionString = modstrcnnBDAct
                cnnBDAct.Open()
                Return ""

            Catch x As Exception

                Return x.Message

            Finally

                cnnBDAct.Close()
                cnnBDAct.Dispose()

            End Try

        End If

        Return ""

    End Function

    ''' <summary>
    ''' Sets staCnx and the status label from the connection test and copies the flag to modStaCnx.
    ''' </summary>
    Private Sub Conexion_a_Activos()

        If PruebaConexion_BDAct("", "", "") <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Activos Fijos Inactivada.  " + modstrBDAct + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Activos Fijos Inactivada." + vbCr + "Sin conexión a la Base de Datos.")
            staCnx = "0"
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Activos Fijos Activada.  " + modstrBDAct + " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Activos Fijos Activada." + vbCr + "Con conexión a la Base de Datos.")
            staCnx = "1"
        End If

        modStaCnx = staCnx

    End Sub


End Class
End Namespace
