Imports System.Data.SqlClient

Namespace TeldeLio
''' <summary>
''' Datos de Diot de un pago a proveedor (DotPag, base BDDot de la licencia): proveedor, factura pagada,
''' fecha, importe e IVA pagados. Al abrirse desde la póliza trae el proveedor de la cuenta de pagos
''' (modStrCvePrvDiot), la fecha de la póliza (modDatFecDiot) y su total (modDecTotDiot). Rechaza un
''' proveedor o factura vacíos, un proveedor que no existe y un pago ya registrado (misma factura y fecha).
''' </summary>
Public Class frmCnt_DiotPagos2
    ''' <summary>
    ''' Supplies the logo image through clase_ExhibeLogo and clase_imgLogo when the form loads.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Connection, command and SQL text are used only by Proceso_grabar. The connection gets its
    ''' string and opens on each save, and Finally closes it.
    ''' </summary>
    Private cnnBDDot As New SqlConnection
    Private cmdDot As New SqlCommand
    Private strDot As String
    ''' <summary>
    ''' Eleven slots, 0 to 10, of which Msg_Error fills 0, 2, 5 and 6.
    ''' </summary>
    Private MsgErr(10) As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmCnt_DiotPagos2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Msg_Error()
        Inicializar_camposTxt()
        ' Comparing a Date with Nothing compares with the default date, so only a set
        ' modDatFecDiot moves the picker.
        If modDatFecDiot <> Nothing Then dtpFec.Value = modDatFecDiot
        ' The policy total goes into the payment amount. Invariant culture writes "1160.50" with a
        ' period, which Val reads back.
        If modDecTotDiot > 0 Then txtImp.Text = modDecTotDiot.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        If modStrCvePrvDiot <> "" Then
            txtPrv.Text = modStrCvePrvDiot
            ' Fills the provider name label; the True or False result is not used here.
            Leer_Prv()
        End If
        txtPrv.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' 0 y 2 son separadores: 1 Grabar, 3 Cancelar.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                Proceso_grabar()
            Case 3
                Inicializar_camposTxt()
                txtPrv.Focus()
        End Select
    End Sub

    Private Sub Campos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown, txtFac.KeyDown, dtpFec.KeyDown, txtImp.KeyDown, txtIva.KeyDown
        ' Enter moves to the next tab stop and wraps from the last field to the first.
        If e.KeyCode = Keys.Enter Then SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    Private Sub txtPrv_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.Leave
        ' Every exit from the provider box runs a new lookup against the provider table.
        Leer_Prv()
    End Sub

    Private Sub mnuConPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPrv.Click
        Dim frm As New frmCnt_ConsultarProv
        frm.ShowDialog()
        frm.Dispose()
        ' Only a non-empty modClavePrv after the lookup dialog closes replaces the typed key.
        If modClavePrv <> "" Then
            txtPrv.Text = modClavePrv
            Leer_Prv()
        End If
        txtPrv.Focus()
    End Sub

    Private Sub Inicializar_camposTxt()
        ' Text and error marks are cleared together, and the name label follows.
        For Each txt As TextBox In New TextBox() {txtPrv, txtFac, txtImp, txtIva}
            txt.Text = ""
            ErrorProv.SetError(txt, "")
        Next
        lblNomPrv.Text = ""
    End Sub

    ''' <summary>
    ''' Muestra nombre y RFC del proveedor (columnas 2 y 1 de OpePrv, como las lee la póliza); False si no existe.
    ''' </summary>
    Private Function Leer_Prv() As Boolean
        ' Cleared first so an empty key or a failed lookup shows no name.
        lblNomPrv.Text = ""
        If txtPrv.Text.Trim = "" Then Return False
        Try
            ' Uses the operations database connection string. Using closes the reader and
            ' connection even when Return leaves early.
            Using cnn As New SqlConnection(modstrcnnBDOpe)
                cnn.Open()
                Dim cmd As New SqlCommand("SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve", cnn)
                cmd.Parameters.AddWithValue("@Cve", txtPrv.Text.Trim)
                Using dar As SqlDataReader = cmd.ExecuteReader
                    If dar.Read Then
                        lblNomPrv.Text = dar(2).ToString.Trim & "  " & dar(1).ToString.Trim
                        Return True
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' Any error also leads to False, which Valida_campos treats as an unknown provider
            ' after showing this message.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function

    Private Sub Proceso_grabar()
        Try
            ' Validation opens its own connections, so it runs before cnnBDDot opens. Exit Sub
            ' still passes through Finally.
            If Not Valida_campos() Then Exit Sub
            cnnBDDot.ConnectionString = modstrcnnBDDot
            cnnBDDot.Open()
            strDot = "INSERT INTO DotPag (DotPag_Prv, DotPag_Fac, DotPag_Fec, DotPag_Imp, DotPag_Iva) " & _
                     "VALUES (@Prv, @Fac, @Fec, @Imp, @Iva)"
            cmdDot = New SqlCommand(strDot, cnnBDDot)
            cmdDot.Parameters.AddWithValue("@Prv", txtPrv.Text.Trim)
            cmdDot.Parameters.AddWithValue("@Fac", txtFac.Text.Trim)
            ' The time part is dropped so stored dates match the date-only duplicate check.
            cmdDot.Parameters.AddWithValue("@Fec", dtpFec.Value.Date)
            ' Val with CDec turns "116.00" into 116 and empty text into 0.
            cmdDot.Parameters.AddWithValue("@Imp", CDec(Val(txtImp.Text)))
            cmdDot.Parameters.AddWithValue("@Iva", CDec(Val(txtIva.Text)))
            cmdDot.ExecuteNonQuery()
            ' Closed after the insert, and the second Close in Finally does nothing on a closed
            ' connection.
            cnnBDDot.Close()
            ' The audit fields must be set before Registra_seguridad. Mid limits the description
            ' to 200 characters.
            strTipo = "A"
            strActividad = Mid("Alta: Diot pagos, " & txtPrv.Text.Trim & ", " & txtFac.Text.Trim & ", " & txtImp.Text.Trim, 1, 200)
            Registra_seguridad()
            Beep()
            ' Se conservan proveedor y fecha para capturar otro pago.
            txtFac.Text = ""
            txtImp.Text = ""
            txtIva.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDot.Dispose()
            cnnBDDot.Close()
        End Try
        txtFac.Focus()
    End Sub

    Private Function Valida_campos() As Boolean
        ' Old marks are cleared so only this pass's first failure is shown.
        For Each txt As TextBox In New TextBox() {txtPrv, txtFac, txtImp, txtIva}
            ErrorProv.SetError(txt, "")
        Next
        ' The first failing check stops validation. The order is provider empty, provider unknown,
        ' invoice empty, duplicate, amount not above zero, then IVA above the amount.
        If txtPrv.Text.Trim = "" Then Return Rechazar(txtPrv, MsgErr(0))
        If Not Leer_Prv() Then Return Rechazar(txtPrv, MsgErr(6))
        If txtFac.Text.Trim = "" Then Return Rechazar(txtFac, MsgErr(0))
        ' Errors from this query are not caught here and reach the Catch in Proceso_grabar.
        Using cnn As New SqlConnection(modstrcnnBDDot)
            cnn.Open()
            ' Unlike purchases, the date is part of the key, so the same invoice can be paid again
            ' on another date.
            Dim cmd As New SqlCommand("SELECT COUNT(*) FROM DotPag WHERE DotPag_Prv = @Prv AND DotPag_Fac = @Fac AND DotPag_Fec = @Fec", cnn)
            cmd.Parameters.AddWithValue("@Prv", txtPrv.Text.Trim)
            cmd.Parameters.AddWithValue("@Fac", txtFac.Text.Trim)
            ' Date-only, to match the value Proceso_grabar stores.
            cmd.Parameters.AddWithValue("@Fec", dtpFec.Value.Date)
            If CInt(cmd.ExecuteScalar()) > 0 Then
                MessageBox.Show("Ya existe el pago de la factura " & txtFac.Text.Trim & " del proveedor " & txtPrv.Text.Trim & " en esa fecha", "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Rechazar(txtFac, "Ya existe el pago")
            End If
        End Using
        ' Unreadable or empty text gives 0 and is rejected, as is a negative amount.
        If CDec(Val(txtImp.Text)) <= 0 Then Return Rechazar(txtImp, MsgErr(2))
        ' IVA equal to the amount is accepted.
        If CDec(Val(txtIva.Text)) > CDec(Val(txtImp.Text)) Then Return Rechazar(txtIva, MsgErr(5))
        Return True
    End Function

    ''' <summary>
    ''' Returns False every time so a check can write Return Rechazar.
    ''' </summary>
    Private Function Rechazar(ByVal txt As TextBox, ByVal strMsg As String) As Boolean
        Beep()
        ErrorProv.SetError(txt, strMsg)
        txt.Focus()
        Return False
    End Function

    ''' <summary>
    ''' Fills indices 0, 2, 5 and 6, and the other slots stay Nothing.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(2) = "El importe debe ser mayor a cero"
        MsgErr(5) = "El IVA no puede ser mayor al importe"
        MsgErr(6) = "No existe el proveedor"
    End Sub

End Class
End Namespace
