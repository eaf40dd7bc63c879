' Maintains the CntCatMon catalog of SAT currencies, where each row is a 3-character key and a
' description, through lookup, insert, update and delete. A key typed to full length or picked in
' the consult dialog runs Proceso_claveCat, which enables editing and calls Leer_Catalogo; that
' read sets bolExisteCat, and Proceso_grabar later uses it to choose UPDATE or INSERT. Every write
' goes through Actualiza_datos, which runs the SQL and parameters left in strDatos and prmDatos
' and reports failure in bolError. After a save or delete, Proceso_cancelar clears the fields and
' returns focus to an enabled key box.
Option Explicit On 
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_AltaSatMon
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' One connection object is shared by Leer_Catalogo and Actualiza_datos, and each of them sets
    ''' its connection string, opens it and closes it within a single call.
    ''' </summary>
    Private cnnBDCnt As SqlConnection = New SqlConnection
    Private dapCat As SqlDataAdapter = New SqlDataAdapter
    Private cmdCat As SqlCommand = New SqlCommand
    Private darCat As SqlDataReader
    Private dasCat As DataSet = New DataSet
    Private strCat As String
    ''' <summary>
    ''' strDatos and prmDatos must both be assigned before Actualiza_datos is called, since it reads
    ''' only these two fields.
    ''' </summary>
    Private strDatos As String
    Private prmDatos As SqlParameter() = New SqlParameter() {}
    Private cmdDatos As SqlCommand = New SqlCommand
    ''' <summary>
    ''' True only when Leer_Catalogo found the key; Proceso_grabar updates when it is True and
    ''' inserts when it is False.
    ''' </summary>
    Private bolExisteCat As Boolean
    Private intMensaje As Integer
    Private Respuesta
    ''' <summary>
    ''' Set by Actualiza_datos so callers can skip the audit step after a failed write.
    ''' </summary>
    Private bolError As Boolean
    Private strTemporal As String
    ''' <summary>
    ''' Filled by Msg_Error; ValidaDesc shows entry 0 for an empty description.
    ''' </summary>
    Private MsgErr(10) As String
    Private intI As Integer
    Private intJ As Integer

    Private strClaveIns As String = ""
    Private decCan As Decimal = 0
    Private strSta As String

    Private claRegSeg As claseRegistraSeguridad = New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' modClaveCat is cleared so that a value left from an earlier consult is not mistaken for a
    ''' new selection, and editing stays disabled until a key is loaded.
    ''' </summary>
    Private Sub frmCnt_AltaSatMon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveCat = ""
        strCat = ""
        Msg_Error()
        Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        Me.txtCve.Focus()
    End Sub
    Private Sub frmCnt_AltaSatMon_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        Me.txtCve.Focus()
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Toolbar positions map to actions: 2 consult, 8 save, 10 cancel, 12 delete.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    '--- Consulta de catálogos
                    Dim frmConsultarCatMon As New frmCnt_ConsultarCatMon
                    frmConsultarCatMon.ShowDialog()
                    frmConsultarCatMon.Dispose()
                    ' The consult dialog leaves modClaveCat empty when nothing was chosen;
                    ' otherwise the chosen key is loaded as if it had been typed.
                    If modClaveCat = "" Then
                        Me.txtCve.Focus()
                    Else
                        Me.txtCve.Text = modClaveCat
                        Proceso_claveCat()
                        Me.txtDesc.Focus()
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)

                End Try

            Case 8
                Try

                    Call Proceso_grabar()
                Catch ex As Exception

                End Try
            Case 10
                Try

                    Call Proceso_cancelar()
                Catch ex As Exception

                End Try
            Case 12
                ' Chr(13) breaks the prompt into lines, and Button2 makes No the default, so
                ' pressing Enter does not delete.
                Respuesta = MessageBox.Show("Desea borrar la moneda " & Chr(13) & txtCve.Text & "  " & txtDesc.Text & Chr(13) & "Confirmar...", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.Yes Then
                    Try
                        Call Proceso_borrar()
                    Catch ex As Exception
                    End Try
                    Me.txtCve.Enabled = True
                    Call Proceso_cancelar()
                End If
                Me.txtCve.Focus()
        End Select
    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' The record loads as soon as the key reaches MaxLength, and the key box is then locked so
        ' the loaded key cannot change until Proceso_cancelar enables it again.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Call Proceso_claveCat()
            Me.txtCve.Enabled = False
            Me.txtDesc.Focus()
        End If
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter or Down moves to the description only for a 3-character key; otherwise the
            ' error provider marks the key box.
            If Len(txtCve.Text) <> 3 Then
                Beep()
                ErrorProv.SetError(Me.txtCve, "Debe ser der de 3 caracteres")
                Me.txtCve.Focus()
            Else
                ErrorProv.SetError(Me.txtCve, "")
                Me.txtDesc.Focus()
            End If
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Marking Enter, Tab and Escape as handled stops them from reaching the text box as
        ' characters.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub
    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Up or Escape in the description discards the edit and returns to the key.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Call Proceso_cancelar()
        End If
    End Sub
    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        '--- Consulta de catálogos
        Dim frmConsultarCatMon As New frmCnt_ConsultarCatMon
        frmConsultarCatMon.ShowDialog()
        frmConsultarCatMon.Dispose()
        If modClaveCat = "" Then
            Me.txtCve.Focus()
        Else
            Me.txtCve.Text = modClaveCat
            Proceso_claveCat()
            Me.txtDesc.Focus()
        End If
    End Sub
    Private Sub Inicializar_camposTxt()
        Me.txtCve.Text = ""
        Me.txtDesc.Text = ""
        ErrorProv.SetError(Me.txtCve, "")
        ErrorProv.SetError(Me.txtDesc, "")
    End Sub
    ''' <summary>
    ''' Also toggles toolbar button 4, which has no case in the click handler here.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        Me.txtDesc.Enabled = bolValor

        Me.tbaPrincipal.Buttons.Item(4).Enabled = bolValor
        Me.tbaPrincipal.Buttons.Item(8).Enabled = bolValor
        Me.tbaPrincipal.Buttons.Item(10).Enabled = bolValor
        Me.tbaPrincipal.Buttons.Item(12).Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Editing is enabled whether or not the key exists; an unknown key leaves bolExisteCat False,
    ''' so a save inserts it.
    ''' </summary>
    Private Sub Proceso_claveCat()
        Call ActivarInactivar_campos(True)
        Call Leer_Catalogo()
        Me.txtDesc.Focus()
    End Sub
    Private Sub Leer_Catalogo()
        Try
            bolExisteCat = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCat = "SELECT * FROM CntCatMon WHERE CntCatMon_Cve = @Cve"
            cmdCat = New SqlCommand(strCat, cnnBDCnt)
            ' PreparaStr trims the key and sends DBNull for a blank one, and a WHERE comparison
            ' with NULL matches no row.
            cmdCat.Parameters.Add(New SqlParameter("@Cve", PreparaStr(txtCve.Text)))
            dapCat.SelectCommand = New SqlCommand(strCat, cnnBDCnt)
            darCat = cmdCat.ExecuteReader

            If darCat.HasRows Then
                If darCat.Read Then
                    Try
                        ' Column 1 is read as the description; a NULL there makes GetString throw,
                        ' which is caught and shown as an empty box.
                        txtDesc.Text = darCat.GetString(1).Trim
                    Catch ex As Exception
                        txtDesc.Text = ""
                    End Try
                    bolExisteCat = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCat.Dispose()
            dapCat.Dispose()
            ' The reader is closed before the connection, and only when ExecuteReader got as far
            ' as creating it.
            If darCat IsNot Nothing Then darCat.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Proceso_grabar()
        ' Validation runs first, so nothing is written with an empty description or a key that is
        ' not 3 characters long.
        If ValidaDesc() = False Then
            Me.txtDesc.Focus()
            Exit Sub
        End If
        Try
            If bolExisteCat Then
                strCat = "UPDATE CntCatMon SET CntCatMon_Des = @Des WHERE CntCatMon_Cve = @Cve"
                dapCat.UpdateCommand = New SqlCommand(strCat, cnnBDCnt)
                strDatos = strCat
                prmDatos = New SqlParameter() {New SqlParameter("@Des", PreparaStr(txtDesc.Text)), New SqlParameter("@Cve", PreparaStr(txtCve.Text))}
                Actualiza_datos()
                ' Exit Try skips the audit fields and the beep, but Proceso_cancelar below still
                ' runs and clears the form.
                If bolError Then Exit Try
                strTipo = "M"
                strActividad = "Modificación: Catálogo Monedas Sat, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Call Registra_seguridad()
                Beep()
            Else
                bolExisteCat = True
                ' The values are positional, so the table's first two columns must be the key and
                ' then the description.
                strCat = "INSERT INTO CntCatMon VALUES (@Cve,@Des)"
                dapCat.InsertCommand = New SqlCommand(strCat, cnnBDCnt)
                strDatos = strCat
                prmDatos = New SqlParameter() {New SqlParameter("@Cve", PreparaStr(txtCve.Text)), New SqlParameter("@Des", PreparaStr(txtDesc.Text))}
                Actualiza_datos()
                If bolError Then Exit Try
                strTipo = "A"
                strActividad = "Alta: Catálogo Monedas Sat, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Call Registra_seguridad()
                Beep()
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCat.Dispose()
        End Try
        Call Proceso_cancelar()
    End Sub
    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        Me.txtCve.Enabled = True
        Me.txtCve.Focus()
    End Sub
    Private Sub Proceso_borrar()
        Try
            ' T-SQL accepts DELETE without FROM.
            strCat = "DELETE CntCatMon WHERE CntCatMon_Cve = @Cve"
            dapCat.DeleteCommand = New SqlCommand(strCat, cnnBDCnt)
            strDatos = strCat
            prmDatos = New SqlParameter() {New SqlParameter("@Cve", PreparaStr(txtCve.Text))}
            Actualiza_datos()
            If bolError Then Exit Try
            strTipo = "B"
            strActividad = "Baja: Catálogo monedas Sat, " & txtCve.Text & ", " & txtDesc.Text.Trim
            Call Registra_seguridad()
            Beep()
            MessageBox.Show("Moneda borrada...", "Autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCat.Dispose()
        End Try
        Call Proceso_cancelar()
    End Sub
    ''' <summary>
    ''' Runs the command in strDatos with the parameters in prmDatos. Callers build a new parameter
    ''' array each time, because ADO.NET lets a SqlParameter belong to only one command's
    ''' collection.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            bolError = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.Parameters.AddRange(prmDatos)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            bolError = True
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    Private Function ValidaDesc() As Boolean
        ' Rejects an empty description or one starting with a space; for example " Peso" fails,
        ' while "Peso " passes and is trimmed by PreparaStr.
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(Me.txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(Me.txtDesc, "")
        End If
        ' The key must be exactly 3 characters long, for example "ABC"; "AB" fails and marks the
        ' key box.
        Dim Cont As Integer = Len(txtCve.Text)
        If Cont <> 3 Then
            Beep()
            ErrorProv.SetError(Me.txtCve, "Clave inválida.  Debe ser de 3.")
            Return False
        Else
            ErrorProv.SetError(Me.txtCve, "")
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns Object so that DBNull.Value can be the parameter value: "  " becomes DBNull and " ab
    ''' " becomes "ab".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function
    Private Sub Exhibe_mensaje()
        ' Case 1 stores the Yes/No answer in Respuesta for a caller to check, and case 2 only
        ' informs.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
End Class
End Namespace
