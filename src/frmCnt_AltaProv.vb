Imports System.Data.SqlClient

Namespace TeldeLio
''' <summary>
''' Alta de proveedores (OpePrv, base de Operaciones) desde la captura de pólizas: clave, RFC, nombre,
''' banco SAT y cuenta bancaria (que la póliza lee para el beneficiario) y la cuenta contable con que la
''' Diot de pagos encuentra al proveedor. Rechaza una clave vacía o ya registrada.
''' </summary>
Public Class frmCnt_AltaProv
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlConnection
    Private cmdPrv As New SqlCommand
    Private strPrv As String
    Private MsgErr(10) As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmCnt_AltaProv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Msg_Error()
        Inicializar_camposTxt()
        txtCve.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' 0 y 2 son separadores: 1 Grabar, 3 Cancelar.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                Proceso_grabar()
            Case 3
                Inicializar_camposTxt()
                txtCve.Focus()
        End Select
    End Sub

    Private Sub Campos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown, txtRfc.KeyDown, txtNom.KeyDown, txtBanSat.KeyDown, txtCtaBan.KeyDown, txtCta.KeyDown
        If e.KeyCode = Keys.Enter Then SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    Private Sub mnuConBcoSat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConBcoSat.Click
        Dim frm As New frmCnt_ConsultarBcoSat
        frm.ShowDialog()
        frm.Dispose()
        If mCveSat <> "" Then txtBanSat.Text = mCveSat
        txtBanSat.Focus()
    End Sub

    Private Sub Inicializar_camposTxt()
        For Each txt As TextBox In New TextBox() {txtCve, txtRfc, txtNom, txtBanSat, txtCtaBan, txtCta}
            txt.Text = ""
            ErrorProv.SetError(txt, "")
        Next
    End Sub

    Private Sub Proceso_grabar()
        Try
            If Not Valida_campos() Then Exit Sub
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrv = "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Ban, OpePrv_CtaBan, OpePrv_Cta) " & _
                     "VALUES (@Cve, @Rfc, @Nom, @Ban, @CtaBan, @Cta)"
            cmdPrv = New SqlCommand(strPrv, cnnBDOpe)
            cmdPrv.Parameters.AddWithValue("@Cve", PreparaStr(txtCve.Text))
            cmdPrv.Parameters.AddWithValue("@Rfc", PreparaStr(txtRfc.Text.ToUpper))
            cmdPrv.Parameters.AddWithValue("@Nom", PreparaStr(txtNom.Text))
            cmdPrv.Parameters.AddWithValue("@Ban", PreparaStr(txtBanSat.Text))
            cmdPrv.Parameters.AddWithValue("@CtaBan", PreparaStr(txtCtaBan.Text))
            cmdPrv.Parameters.AddWithValue("@Cta", PreparaStr(txtCta.Text))
            cmdPrv.ExecuteNonQuery()
            cnnBDOpe.Close()
            strTipo = "A"
            strActividad = Mid("Alta: Proveedor, " & txtCve.Text.Trim & ", " & txtNom.Text.Trim, 1, 200)
            Registra_seguridad()
            Beep()
            Inicializar_camposTxt()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdPrv.Dispose()
            cnnBDOpe.Close()
        End Try
        txtCve.Focus()
    End Sub

    Private Function Valida_campos() As Boolean
        For Each txt As TextBox In New TextBox() {txtCve, txtRfc, txtNom, txtBanSat, txtCta}
            ErrorProv.SetError(txt, "")
        Next
        If txtCve.Text.Trim = "" Then Return Rechazar(txtCve, MsgErr(0))
        If Contar(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpePrv WHERE OpePrv_Cve = @Cve", txtCve.Text) > 0 Then
            MessageBox.Show("Ya existe el proveedor " & txtCve.Text.Trim, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Rechazar(txtCve, "Ya existe el proveedor")
        End If
        If Len(txtRfc.Text.Trim) < 12 Then Return Rechazar(txtRfc, MsgErr(1))
        If txtNom.Text.Trim = "" Then Return Rechazar(txtNom, MsgErr(0))
        If txtBanSat.Text.Trim <> "" AndAlso Contar(modstrcnnBDCnt, "SELECT COUNT(*) FROM ChpSatBan WHERE ChpSatBan_Cve = @Cve", txtBanSat.Text) = 0 Then
            Return Rechazar(txtBanSat, MsgErr(6))
        End If
        If txtCta.Text.Trim <> "" AndAlso Contar(modstrcnnBDCnt, "SELECT COUNT(*) FROM CntCat WHERE CntCat_Clave = @Cve", txtCta.Text) = 0 Then
            Return Rechazar(txtCta, MsgErr(7))
        End If
        Return True
    End Function

    Private Function Rechazar(ByVal txt As TextBox, ByVal strMsg As String) As Boolean
        Beep()
        ErrorProv.SetError(txt, strMsg)
        txt.Focus()
        Return False
    End Function

    Private Function Contar(ByVal strCnn As String, ByVal strSql As String, ByVal strCve As String) As Integer
        Using cnn As New SqlConnection(strCnn)
            cnn.Open()
            Dim cmd As New SqlCommand(strSql, cnn)
            cmd.Parameters.AddWithValue("@Cve", PreparaStr(strCve))
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "Debe ser de 12 o 13 caracteres"
        MsgErr(6) = "No existe la clave de banco SAT"
        MsgErr(7) = "No existe la cuenta contable"
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim
    End Function

End Class
End Namespace
