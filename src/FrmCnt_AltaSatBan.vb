' Maintains the ChpSatBan bank catalog (key, name and description) from a Windows form. The user
' types a key or picks one in the frmCnt_ConsultarBcoSat dialog, which hands its choice back
' through modClaveCat. Leer_Catalogo then fills the fields and records in bolExisteCat whether the
' row was found. Proceso_grabar uses that flag to choose UPDATE or INSERT, and Proceso_borrar
' issues DELETE. Both place their SQL in strDatos for Actualiza_datos, then set strTipo and
' strActividad before Registra_seguridad. Every save or delete attempt ends in Proceso_cancelar,
' which returns the form to key entry.
Namespace TeldeLio
Public Class frmCnt_AltaSatBan
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDCnt As New SqlClient.SqlConnection
    Private dapCat As New SqlClient.SqlDataAdapter
    Private cmdCat As New SqlClient.SqlCommand
    Private darCat As SqlClient.SqlDataReader
    Private dasCat As New DataSet
    Private strCat As String
    ''' <summary>
    ''' SQL text that a caller must set just before calling Actualiza_datos, which builds its
    ''' command from it.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' True only after Leer_Catalogo has read a row for the current key; Proceso_grabar relies on
    ''' it to pick UPDATE over INSERT.
    ''' </summary>
    Private bolExisteCat As Boolean
    Private intMensaje As Integer
    Private Respuesta As Object
    ''' <summary>
    ''' Set by Actualiza_datos; callers check it to skip the audit entry and beep when the statement
    ''' failed.
    ''' </summary>
    Private bolError As Boolean
    Private strTemporal As String
    ''' <summary>
    ''' Filled by Msg_Error at load; ValidaDesc reads only index 0.
    ''' </summary>
    Private MsgErr(10) As String
    Private intI, intJ As Integer
    Private strClaveIns As String = ""
    Private decCan As Decimal = 0
    Private strSta As String
    Private claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Clears modClaveCat so an old lookup result is not reused, and keeps the data fields and
    ''' toolbar disabled until a key is entered.
    ''' </summary>
    Private Sub frmCnt_AltaSatBan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo()
        modClaveCat = ""
        strCat = ""
        Call Msg_Error()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtCve.Focus()
    End Sub
    Private Sub frmCnt_AltaSatBan_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Inicializar_camposTxt()
        txtCve.Focus()
    End Sub
    ''' <summary>
    ''' Index 2 opens the lookup, 8 saves, 10 cancels and 12 deletes; other indexes do nothing. Save
    ''' and cancel show their own errors, so exceptions reaching these empty Catch blocks are
    ''' dropped without a message.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    Dim consultar As New frmCnt_ConsultarBcoSat
                    consultar.ShowDialog()
                    consultar.Dispose()
                    ' An empty modClaveCat means the dialog closed without a choice.
                    If modClaveCat = "" Then
                        txtCve.Focus()
                    Else
                        txtCve.Text = modClaveCat
                        Call Proceso_claveCat()
                        txtDesc.Focus()
                    End If
                Catch ex As Exception
                    Call MessageBox.Show(ex.Message.ToString)
                End Try
            Case 8
                Try
                    Proceso_grabar()
                Catch ex As Exception
                End Try
            Case 10
                Try
                    Proceso_cancelar()
                Catch ex As Exception
                End Try
            Case 12
                ' Respuesta holds a DialogResult, and DialogResult.Yes and MsgBoxResult.Yes share
                ' the value 6, so the late-bound comparison below holds for a Yes click.
                Respuesta = MessageBox.Show("Desea borrar el banco " & vbCr & txtCve.Text & "  " & txtDesc.Text & vbCr & "Confirmar...", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.Yes Then
                    Try
                        Proceso_borrar()
                    Catch ex As Exception
                    End Try
                    ' Proceso_borrar already resets the form; these lines repeat the reset so the
                    ' key field is usable even when the delete path raised.
                    txtCve.Enabled = True
                    Proceso_cancelar()
                End If
                txtCve.Focus()
        End Select
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Typing the last allowed character starts the lookup and locks the key, so the key cannot
        ' change while its row is being edited.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Call Proceso_claveCat()
            txtCve.Enabled = False
            txtDesc.Focus()
        End If
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' The length is fixed at 3 here, independent of MaxLength; for example "12" plus Enter
            ' shows the error marker and keeps focus on the key.
            If Len(txtCve.Text) <> 3 Then
                Beep()
                ErrorProv.SetError(txtCve, "Clave inválida.  Debe ser de " & "3")
                txtCve.Focus()
            Else
                ErrorProv.SetError(txtCve, "")
            End If
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Esc are swallowed. Digits and other control keys such as Backspace pass,
        ' and every other key is blocked.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Leaving the name field upward or with Escape discards unsaved text and returns to key
        ' entry.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Call Proceso_cancelar()
        End If
    End Sub
    Private Sub txtDesc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc2.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDesc.Focus()
        End If
    End Sub
    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Dim consultar As New frmCnt_ConsultarBcoSat
        consultar.ShowDialog()
        consultar.Dispose()
        If modClaveCat = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClaveCat
            Call Proceso_claveCat()
            txtDesc.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Clears only the text boxes and their error markers; bolExisteCat keeps its value until the
    ''' next Leer_Catalogo.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtDesc.Text = ""
        txtDesc2.Text = ""
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDesc, "")
        ErrorProv.SetError(txtDesc2, "")
    End Sub
    ''' <summary>
    ''' Button 4 is toggled together with the others, although the click handler has no case for it.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor
        txtDesc2.Enabled = bolValor
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
    End Sub
    Private Sub Proceso_claveCat()
        ' Fields are enabled before the read, so a key with no row can still be filled in and
        ' saved as a new entry.
        Call ActivarInactivar_campos(True)
        Call Leer_Catalogo()
        txtDesc.Focus()
    End Sub
    Private Sub Leer_Catalogo()
        Try
            bolExisteCat = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCat = "SELECT * FROM ChpSatBan WHERE ChpSatBan_Cve = @Cve"
            cmdCat = New SqlClient.SqlCommand(strCat, cnnBDCnt)
            ' PreparaStr turns a blank key into DBNull; "= NULL" matches no row, so bolExisteCat
            ' stays False.
            cmdCat.Parameters.AddWithValue("@Cve", PreparaStr(txtCve.Text))
            dapCat.SelectCommand = New SqlClient.SqlCommand(strCat, cnnBDCnt)
            darCat = cmdCat.ExecuteReader()
            If darCat.HasRows Then
                ' Only the first matching row is used. Columns 1 and 2 are read by position, and
                ' GetString throws on DBNull, which the inner Catch turns into an empty box.
                If darCat.Read() Then
                    Try
                        txtDesc.Text = darCat.GetString(1).Trim
                    Catch Exc As Exception
                        txtDesc.Text = ""
                    End Try
                    Try
                        txtDesc2.Text = darCat.GetString(2).Trim
                    Catch Exc As Exception
                        txtDesc2.Text = ""
                    End Try
                    bolExisteCat = True
                End If
            End If
        Catch exc As Exception
            Call MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCat.Dispose()
            dapCat.Dispose()
            ' The reader is closed before the connection so the connection can be closed and
            ' disposed cleanly.
            If darCat IsNot Nothing Then darCat.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Proceso_grabar()
        ' On a validation failure nothing is written and the entered text is kept for correction.
        If Not ValidaDesc() Then
            txtDesc.Focus()
        Else
            Try
                If bolExisteCat Then
                    strCat = "UPDATE ChpSatBan SET ChpSatBan_Nom = @Nom" & _
                                               " ,ChpSatBan_Des = @Des" & _
                                               " WHERE ChpSatBan_Cve = @Cve"
                    dapCat.UpdateCommand = New SqlClient.SqlCommand(strCat, cnnBDCnt)
                    strDatos = strCat
                    Call Actualiza_datos(New SqlClient.SqlParameter("@Nom", PreparaStr(txtDesc.Text)), _
                                         New SqlClient.SqlParameter("@Des", PreparaStr(txtDesc2.Text)), _
                                         New SqlClient.SqlParameter("@Cve", PreparaStr(txtCve.Text)))
                    ' Exit Try skips the audit entry and beep, but Finally still runs and the form
                    ' is still reset below.
                    If bolError Then Exit Try
                    strTipo = "M"
                    strActividad = "Modificación: Catálogo Bancos Sat, " & txtCve.Text & ", " + txtDesc.Text.Trim()
                    Call Registra_seguridad()
                    Beep()
                Else
                    bolExisteCat = True
                    ' The INSERT lists no column names, so it depends on the table order key,
                    ' name, description. The SqlParameters are matched by name, so their order in
                    ' the call does not matter.
                    strCat = "INSERT INTO ChpSatBan VALUES (@Cve,@Nom" & _
                               ",@Des)"
                    dapCat.InsertCommand = New SqlClient.SqlCommand(strCat, cnnBDCnt)
                    strDatos = strCat
                    Call Actualiza_datos(New SqlClient.SqlParameter("@Cve", PreparaStr(txtCve.Text)), _
                                         New SqlClient.SqlParameter("@Nom", PreparaStr(txtDesc.Text)), _
                                         New SqlClient.SqlParameter("@Des", PreparaStr(txtDesc2.Text)))
                    If bolError Then Exit Try
                    strTipo = "A"
                    strActividad = "Alta: Catálogo Bancos Sat, " & txtCve.Text & ", " & txtDesc.Text.Trim()
                    Call Registra_seguridad()
                    Beep()
                End If
            Catch exc As Exception
                Call MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCat.Dispose()
            End Try
            ' Reached whether the write succeeded or failed, so the form always clears after a
            ' save attempt.
            Call Proceso_cancelar()
        End If
    End Sub
    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub
    Private Sub Proceso_borrar()
        Try
            ' The key is matched the same way as in the read. A blank key becomes DBNull and
            ' deletes nothing, yet no error is raised, so the success message still appears.
            strCat = "DELETE ChpSatBan WHERE ChpSatBan_Cve = @Cve"
            dapCat.DeleteCommand = New SqlClient.SqlCommand(strCat, cnnBDCnt)
            strDatos = strCat
            Call Actualiza_datos(New SqlClient.SqlParameter("@Cve", PreparaStr(txtCve.Text)))
            If bolError Then Exit Try
            strTipo = "B"
            strActividad = "Baja: Catálogo Bancos Sat, " & txtCve.Text & ", " & txtDesc.Text.Trim()
            Call Registra_seguridad()
            Beep()
            Call MessageBox.Show("Banco borrado...", "Autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch exc As Exception
            Call MessageBox.Show(exc.Message.ToString)
        Finally
            dapCat.Dispose()
        End Try
        Call Proceso_cancelar()
    End Sub
    ''' <summary>
    ''' Opens cnnBDCnt from modstrcnnBDCnt, runs strDatos once with the given parameters, and closes
    ''' the connection in Finally. Errors are shown here and reported through bolError instead of
    ''' being rethrown, so the callers' Catch blocks seldom fire.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray prmDatos() As SqlClient.SqlParameter)
        Try
            bolError = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.Parameters.AddRange(prmDatos)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            bolError = True
            Call MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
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
        ' Rejects an empty value or one that starts with a space: " Banco" fails, while "Banco "
        ' passes and is trimmed by PreparaStr. The name is checked first, and the method stops at
        ' the first failing field.
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDesc, "")
        End If
        If txtDesc2.Text = "" Or Len(txtDesc2.Text) = 0 Or Mid(txtDesc2.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc2, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDesc2, "")
        End If
        Return True
    End Function
    Private Function PreparaStr(ByVal strValor As String) As Object
        ' Returns the trimmed text, or DBNull when only blanks remain; for example "  12 " becomes
        ' "12" and "   " becomes DBNull.
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function
    Private Sub Exhibe_mensaje()
        ' Value 1 stores the user's Yes/No answer in Respuesta, value 2 shows a warning, and any
        ' other value shows nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                Call MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

End Class
End Namespace
