Imports System.Data.SqlClient

Namespace TeldeLio
''' <summary>
''' Alta de bancos (ChpBan) desde la captura de pólizas: número, nombre, cuenta bancaria y clave del
''' banco SAT, que la póliza lee del banco. Rechaza un número vacío o ya registrado. Deja el banco
''' grabado en modClaveBan y mCveSat.
''' </summary>
Public Class frmCnt_AltaBancos
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDCnt As New SqlConnection
    Private cmdBan As New SqlCommand
    Private strBan As String
    ''' <summary>
    ''' Eleven slots indexed by message number. Msg_Error fills only 0 and 6, the ones Valida_campos
    ''' uses.
    ''' </summary>
    Private MsgErr(10) As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Msg_Error must run before any save, because validation passes MsgErr entries to the error
    ''' provider.
    ''' </summary>
    Private Sub frmCnt_AltaBancos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Msg_Error()
        Inicializar_camposTxt()
        txtNum.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' 0 y 2 son separadores: 1 Grabar, 3 Cancelar.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                Proceso_grabar()
            Case 3
                Inicializar_camposTxt()
                txtNum.Focus()
        End Select
    End Sub

    Private Sub Campos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNum.KeyDown, txtNom.KeyDown, txtBanSat.KeyDown, txtCta.KeyDown
        ' Enter moves focus to the next tab stop in order, looking into nested containers and
        ' wrapping after the last control.
        If e.KeyCode = Keys.Enter Then SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    Private Sub mnuConBcoSat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConBcoSat.Click
        ' The SAT bank lookup reports its choice through the shared mCveSat. An empty value leaves
        ' the box as it was.
        Dim frm As New frmCnt_ConsultarBcoSat
        frm.ShowDialog()
        frm.Dispose()
        If mCveSat <> "" Then txtBanSat.Text = mCveSat
        txtBanSat.Focus()
    End Sub

    Private Sub Inicializar_camposTxt()
        ' The account box is cleared with the rest, though it is never validated.
        For Each txt As TextBox In New TextBox() {txtNum, txtNom, txtBanSat, txtCta}
            txt.Text = ""
            ErrorProv.SetError(txt, "")
        Next
    End Sub

    Private Sub Proceso_grabar()
        ' Validation sits inside the Try, so a database error from its count queries also ends in
        ' the error box and the Finally cleanup.
        Try
            If Not Valida_campos() Then Exit Sub
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strBan = "INSERT INTO ChpBan (ChpBan_Num, ChpBan_Nom, ChpBan_Cta, ChpBan_BanSat) VALUES (@Num, @Nom, @Cta, @Sat)"
            cmdBan = New SqlCommand(strBan, cnnBDCnt)
            ' PreparaStr turns blank fields into NULL and trims the rest.
            cmdBan.Parameters.AddWithValue("@Num", PreparaStr(txtNum.Text))
            cmdBan.Parameters.AddWithValue("@Nom", PreparaStr(txtNom.Text))
            cmdBan.Parameters.AddWithValue("@Cta", PreparaStr(txtCta.Text))
            cmdBan.Parameters.AddWithValue("@Sat", PreparaStr(txtBanSat.Text))
            cmdBan.ExecuteNonQuery()
            cnnBDCnt.Close()
            strTipo = "A"
            ' Mid keeps at most the first 200 characters of the audit text. Registra_seguridad
            ' reads strTipo and strActividad, so both are set just before it.
            strActividad = Mid("Alta: Banco, " & txtNum.Text.Trim & ", " & txtNom.Text.Trim, 1, 200)
            Registra_seguridad()
            ' These shared values are set only after the insert and the audit succeed. They are
            ' read from the boxes before Inicializar_camposTxt clears them.
            modClaveBan = txtNum.Text.Trim
            mCveSat = txtBanSat.Text.Trim
            Beep()
            ' Clearing the boxes leaves the form open for another bank.
            Inicializar_camposTxt()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdBan.Dispose()
            cnnBDCnt.Close()
        End Try
        txtNum.Focus()
    End Sub

    Private Function Valida_campos() As Boolean
        For Each txt As TextBox In New TextBox() {txtNum, txtNom, txtBanSat}
            ErrorProv.SetError(txt, "")
        Next
        ' Checks stop at the first failure, in this order: empty number, duplicate number, empty
        ' name, unknown SAT key. Only that field gets the error mark and focus.
        If txtNum.Text.Trim = "" Then Return Rechazar(txtNum, MsgErr(0))
        ' PreparaStr trims the number before counting, so typing " 12" finds an existing "12".
        If Contar(modstrcnnBDCnt, "SELECT COUNT(*) FROM ChpBan WHERE ChpBan_Num = @Cve", txtNum.Text) > 0 Then
            MessageBox.Show("Ya existe el banco " & txtNum.Text.Trim, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Rechazar(txtNum, "Ya existe el banco")
        End If
        If txtNom.Text.Trim = "" Then Return Rechazar(txtNom, MsgErr(0))
        ' The SAT key is optional, and only a non-blank key must exist in ChpSatBan.
        If txtBanSat.Text.Trim <> "" AndAlso Contar(modstrcnnBDCnt, "SELECT COUNT(*) FROM ChpSatBan WHERE ChpSatBan_Cve = @Cve", txtBanSat.Text) = 0 Then
            Return Rechazar(txtBanSat, MsgErr(6))
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns False so a validation step can reject with a single Return.
    ''' </summary>
    Private Function Rechazar(ByVal txt As TextBox, ByVal strMsg As String) As Boolean
        Beep()
        ErrorProv.SetError(txt, strMsg)
        txt.Focus()
        Return False
    End Function

    Private Function Contar(ByVal strCnn As String, ByVal strSql As String, ByVal strCve As String) As Integer
        ' Opens its own short-lived connection per call, separate from cnnBDCnt. Using closes it
        ' even when Return leaves from inside.
        Using cnn As New SqlConnection(strCnn)
            cnn.Open()
            Dim cmd As New SqlCommand(strSql, cnn)
            cmd.Parameters.AddWithValue("@Cve", PreparaStr(strCve))
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(6) = "No existe la clave de banco SAT"
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As Object
        ' Whitespace-only text counts as blank and is stored as NULL.
        If strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim
    End Function

End Class
End Namespace
