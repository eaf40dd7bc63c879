Imports System.Data.SqlClient

Namespace TeldeLio
''' <summary>
''' Datos de Diot de una compra (DotCom, base BDDot de la licencia): proveedor, factura, fecha, total e
''' IVA. Al abrirse desde la póliza trae la fecha de la póliza (modDatFecDiot) y su total (modDecTotDiot).
''' Rechaza un proveedor o factura vacíos, un proveedor que no existe y una factura ya registrada.
''' </summary>
Public Class frmCnt_DiotCompras2
    ''' <summary>
    ''' Supplies the logo image through clase_ExhibeLogo and clase_imgLogo when the form loads.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Connection, command and SQL text are used only by Proceso_grabar for the insert. The
    ''' connection is reopened on each save and closed in its Finally.
    ''' </summary>
    Private cnnBDDot As New SqlConnection
    Private cmdDot As New SqlCommand
    Private strDot As String
    ''' <summary>
    ''' Eleven slots, 0 to 10. Msg_Error fills only 0, 2, 5 and 6, which are the ones Valida_campos
    ''' reads.
    ''' </summary>
    Private MsgErr(10) As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmCnt_DiotCompras2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Msg_Error()
        Inicializar_camposTxt()
        ' A Date compared with Nothing is compared with the default date, so the picker moves only
        ' when modDatFecDiot holds a set date.
        If modDatFecDiot <> Nothing Then dtpFec.Value = modDatFecDiot
        ' Invariant culture keeps a period as the decimal point so Val reads it back later, and
        ' 1160.5 becomes "1160.50".
        If modDecTotDiot > 0 Then txtTot.Text = modDecTotDiot.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        If modStrCvePrvDiot <> "" Then
            txtPrv.Text = modStrCvePrvDiot
            ' The result is ignored here, and only the name label is filled.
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

    Private Sub Campos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown, txtFac.KeyDown, dtpFec.KeyDown, txtTot.KeyDown, txtIva.KeyDown
        ' Enter moves to the next tab stop, wrapping from the last field back to the first.
        If e.KeyCode = Keys.Enter Then SelectNextControl(CType(sender, Control), True, True, True, True)
    End Sub

    Private Sub txtPrv_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.Leave
        ' Each exit from the box queries the provider table again and refreshes the name label.
        Leer_Prv()
    End Sub

    Private Sub Importes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTot.TextChanged, txtIva.TextChanged
        ' Val reads the leading number with a period as decimal point and gives 0 for empty text.
        ' So 116 and 16 show "100.00", and clearing both boxes shows "0.00".
        lblSub.Text = Format(CDec(Val(txtTot.Text)) - CDec(Val(txtIva.Text)), "#,##0.00")
    End Sub

    Private Sub mnuConPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPrv.Click
        Dim frm As New frmCnt_ConsultarProv
        frm.ShowDialog()
        frm.Dispose()
        ' The key is replaced only when modClavePrv is non-empty after the lookup closes.
        ' Otherwise the typed key stays.
        If modClavePrv <> "" Then
            txtPrv.Text = modClavePrv
            Leer_Prv()
        End If
        txtPrv.Focus()
    End Sub

    Private Sub Inicializar_camposTxt()
        ' Error marks are cleared with the text so a new capture starts without old warnings.
        For Each txt As TextBox In New TextBox() {txtPrv, txtFac, txtTot, txtIva}
            txt.Text = ""
            ErrorProv.SetError(txt, "")
        Next
        lblNomPrv.Text = ""
    End Sub

    ''' <summary>
    ''' Muestra nombre y RFC del proveedor (columnas 2 y 1 de OpePrv, como las lee la póliza); False si no existe.
    ''' </summary>
    Private Function Leer_Prv() As Boolean
        ' Cleared first so an empty or failed lookup never leaves an earlier provider's name.
        lblNomPrv.Text = ""
        If txtPrv.Text.Trim = "" Then Return False
        Try
            ' Reads from the operations database, not BDDot, through its own connection, which
            ' Using closes even on the early Return.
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
            ' A connection or query error also ends in False, so Valida_campos reports it as a
            ' missing provider after this message.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function

    Private Sub Proceso_grabar()
        Try
            ' Validation runs before the field connection opens, and an Exit Sub here still runs
            ' Finally.
            If Not Valida_campos() Then Exit Sub
            cnnBDDot.ConnectionString = modstrcnnBDDot
            cnnBDDot.Open()
            strDot = "INSERT INTO DotCom (DotCom_Prv, DotCom_Fac, DotCom_Fec, DotCom_Sub, DotCom_Iva, DotCom_Tot) " & _
                     "VALUES (@Prv, @Fac, @Fec, @Sub, @Iva, @Tot)"
            cmdDot = New SqlCommand(strDot, cnnBDDot)
            cmdDot.Parameters.AddWithValue("@Prv", txtPrv.Text.Trim)
            cmdDot.Parameters.AddWithValue("@Fac", txtFac.Text.Trim)
            ' Only the date part is stored, and the time of day is dropped.
            cmdDot.Parameters.AddWithValue("@Fec", dtpFec.Value.Date)
            ' The subtotal is derived, not typed: a total of 116 with IVA 16 stores 100.
            cmdDot.Parameters.AddWithValue("@Sub", CDec(Val(txtTot.Text)) - CDec(Val(txtIva.Text)))
            cmdDot.Parameters.AddWithValue("@Iva", CDec(Val(txtIva.Text)))
            cmdDot.Parameters.AddWithValue("@Tot", CDec(Val(txtTot.Text)))
            cmdDot.ExecuteNonQuery()
            ' Closed right after the insert. Finally closes it again, which does nothing on a
            ' closed connection.
            cnnBDDot.Close()
            ' strTipo and strActividad must be set before Registra_seguridad runs. Mid cuts the
            ' description to 200 characters.
            strTipo = "A"
            strActividad = Mid("Alta: Diot compras, " & txtPrv.Text.Trim & ", " & txtFac.Text.Trim & ", " & txtTot.Text.Trim, 1, 200)
            Registra_seguridad()
            Beep()
            ' Se conservan proveedor y fecha para capturar otra factura.
            txtFac.Text = ""
            txtTot.Text = ""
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
        ' All marks are cleared first so only the failure found on this pass is shown.
        For Each txt As TextBox In New TextBox() {txtPrv, txtFac, txtTot, txtIva}
            ErrorProv.SetError(txt, "")
        Next
        ' Checks run in order, and the first failure stops: empty provider, unknown provider,
        ' empty invoice, duplicate, total not above zero, then IVA above total.
        If txtPrv.Text.Trim = "" Then Return Rechazar(txtPrv, MsgErr(0))
        If Not Leer_Prv() Then Return Rechazar(txtPrv, MsgErr(6))
        If txtFac.Text.Trim = "" Then Return Rechazar(txtFac, MsgErr(0))
        ' Exceptions from this query are not caught here and reach the Catch in Proceso_grabar.
        Using cnn As New SqlConnection(modstrcnnBDDot)
            cnn.Open()
            ' A duplicate is the same provider and invoice on any date.
            Dim cmd As New SqlCommand("SELECT COUNT(*) FROM DotCom WHERE DotCom_Prv = @Prv AND DotCom_Fac = @Fac", cnn)
            cmd.Parameters.AddWithValue("@Prv", txtPrv.Text.Trim)
            cmd.Parameters.AddWithValue("@Fac", txtFac.Text.Trim)
            If CInt(cmd.ExecuteScalar()) > 0 Then
                MessageBox.Show("Ya existe la factura " & txtFac.Text.Trim & " del proveedor " & txtPrv.Text.Trim, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Rechazar(txtFac, "Ya existe la factura")
            End If
        End Using
        ' Text that Val cannot read gives 0 and is rejected here, as are negative totals.
        If CDec(Val(txtTot.Text)) <= 0 Then Return Rechazar(txtTot, MsgErr(2))
        ' IVA equal to the total passes, which stores a subtotal of 0.
        If CDec(Val(txtIva.Text)) > CDec(Val(txtTot.Text)) Then Return Rechazar(txtIva, MsgErr(5))
        Return True
    End Function

    ''' <summary>
    ''' Always returns False so each check can end with Return Rechazar.
    ''' </summary>
    Private Function Rechazar(ByVal txt As TextBox, ByVal strMsg As String) As Boolean
        Beep()
        ErrorProv.SetError(txt, strMsg)
        txt.Focus()
        Return False
    End Function

    ''' <summary>
    ''' Only indices 0, 2, 5 and 6 are filled, and the rest stay Nothing.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(2) = "El importe debe ser mayor a cero"
        MsgErr(5) = "El IVA no puede ser mayor al total"
        MsgErr(6) = "No existe el proveedor"
    End Sub

End Class
End Namespace
