Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_AltaCenCosto
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Set by Leer_Cec and reset by Proceso_cancelar. True makes Proceso_grabar update the name,
    ''' and False makes it insert a new centre.
    ''' </summary>
    Private bolExisteCec As Boolean
    ''' <summary>
    ''' Set by Actualiza_datos for each write. Callers check it right after the write to skip the
    ''' audit and keep the form as it is.
    ''' </summary>
    Private bolError As Boolean
    Private Respuesta As Object
    ''' <summary>
    ''' Loop index for Comando, kept as a field.
    ''' </summary>
    Private intI As Integer

    Private Sub frmCnt_AltaCenCosto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Puts the form in its starting state: the key is empty and editable, and the name box and
        ' the Grabar, Cancelar and Borrar buttons are disabled.
        Proceso_cancelar()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Consultar
                Dim frmCec As New frmCnt_ConsultaCec
                ' The lookup returns its choice in modClaveCec. Setting txtCec after the reset
                ' fires TextChanged, which loads the centre once the key is full length.
                frmCec.ShowDialog()
                frmCec.Dispose()
                If modClaveCec = "" Then
                    txtCec.Focus()
                Else
                    ' Cancelling first clears and unlocks the key, so the chosen key replaces any
                    ' centre being edited.
                    Proceso_cancelar()
                    txtCec.Text = modClaveCec
                End If
            Case 4 'Grabar
                Proceso_grabar()
            Case 6 'Cancelar
                Proceso_cancelar()
            Case 8 'Borrar
                Proceso_borrar()
        End Select
    End Sub

    Private Sub txtCec_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCec.TextChanged
        ' The full three-digit key reads the centre and locks the key until save, cancel or delete.
        If Len(txtCec.Text) = txtCec.MaxLength Then
            ' The read happens before the fields unlock. For a key not found, the name box keeps
            ' its text, which is empty after Proceso_cancelar.
            Leer_Cec()
            ActivarInactivar_campos(True)
            ' Locking the key keeps the loaded record and bolExisteCec in step until save, cancel
            ' or delete resets the form.
            txtCec.Enabled = False
            txtNombre.Focus()
        End If
    End Sub

    Private Sub txtCec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCec.KeyDown
        ' Enter or Down pads the key with zeros, so "7" becomes "007".
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And Len(txtCec.Text) > 0 Then
            ' Reaching full length fires TextChanged, which then reads the centre.
            txtCec.Text = StrDup(3 - Len(txtCec.Text), "0") & txtCec.Text
        End If
    End Sub

    Private Sub txtCec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCec.KeyPress
        ' Enter, Tab and Esc are swallowed here, since KeyDown already handled Enter. Any other
        ' character that is neither a digit nor a control key is dropped, so Backspace still
        ' edits.
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtNombre_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNombre.KeyUp
        ' Escape in the name box abandons the edit without saving.
        If e.KeyCode = Keys.Escape Then Proceso_cancelar()
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtNombre.Enabled = bolValor
        ' Indexes 4, 6 and 8 are Grabar, Cancelar and Borrar, while Consultar at 2 stays enabled.
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
    End Sub

    Private Sub Leer_Cec()
        Dim datCec As DataTable = Leer_datos("SELECT CntCec_Nombre FROM CntCec WHERE CntCec_Clave = @Cve", "@Cve", txtCec.Text)
        ' If Leer_datos failed, it returns an empty table, so the key is treated as a new centre.
        bolExisteCec = datCec.Rows.Count > 0
        If bolExisteCec Then txtNombre.Text = datCec.Rows(0)(0).ToString.Trim
    End Sub

    Private Sub Proceso_grabar()
        If txtNombre.Text.Trim = "" Then
            Beep()
            ErrorProv.SetError(txtNombre, "Este campo requiere información")
            txtNombre.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtNombre, "")
        If bolExisteCec Then
            Actualiza_datos("UPDATE CntCec SET CntCec_Nombre = @Nom WHERE CntCec_Clave = @Cve", "@Nom", txtNombre.Text.Trim, "@Cve", txtCec.Text)
            strTipo = "M"
            strActividad = "Modificación: Centro de costo, " & txtCec.Text & ", " & txtNombre.Text.Trim
        Else
            Actualiza_datos("INSERT INTO CntCec (CntCec_Clave, CntCec_Nombre) VALUES (@Cve, @Nom)", "@Cve", txtCec.Text, "@Nom", txtNombre.Text.Trim)
            strTipo = "A"
            strActividad = "Alta: Centro de costo, " & txtCec.Text & ", " & txtNombre.Text.Trim
        End If
        ' A failed write leaves the form as it was, so the user can retry or cancel, and no audit
        ' is recorded.
        If bolError Then Exit Sub
        ' Registra_seguridad reads strTipo and strActividad, which must be set before this call.
        Registra_seguridad()
        Beep()
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        Respuesta = MessageBox.Show("Desea borrar el registro?", "Status", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        ' Respuesta is an Object holding the DialogResult, compared here to Yes.
        If Respuesta = DialogResult.Yes Then
            Actualiza_datos("DELETE FROM CntCec WHERE CntCec_Clave = @Cve", "@Cve", txtCec.Text)
            If bolError Then Exit Sub
            strTipo = "B"
            strActividad = "Baja: Centro de costo, " & txtCec.Text & ", " & txtNombre.Text.Trim
            Registra_seguridad()
            Beep()
        End If
        ' Reached after a successful delete or a No answer, so both clear the form. A failed
        ' delete exits above and keeps the record shown.
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        txtCec.Text = ""
        txtNombre.Text = ""
        ErrorProv.SetError(txtNombre, "")
        bolExisteCec = False
        ActivarInactivar_campos(False)
        txtCec.Enabled = True
        txtCec.Focus()
    End Sub

    ''' <summary>
    ''' objPar holds name/value pairs of the statement's parameters.
    ''' </summary>
    Private Function Leer_datos(ByVal strSql As String, ByVal ParamArray objPar() As Object) As DataTable
        ' Fill opens and closes the connection itself, so no Open is needed. On error the message
        ' shows and the empty table is returned.
        Dim datRes As New DataTable
        Try
            Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                Dim dapRes As New SqlDataAdapter(Comando(strSql, cnnBDCnt, objPar))
                dapRes.Fill(datRes)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return datRes
    End Function

    Private Sub Actualiza_datos(ByVal strSql As String, ByVal ParamArray objPar() As Object)
        ' Reset at the start so a failure from an earlier write does not carry over.
        bolError = False
        Try
            Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                cnnBDCnt.Open()
                Comando(strSql, cnnBDCnt, objPar).ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function Comando(ByVal strSql As String, ByVal cnnBDCnt As SqlConnection, ByVal objPar() As Object) As SqlCommand
        ' Assigning to the function name sets the return value, which is returned when the loop
        ' ends.
        Comando = New SqlCommand(strSql, cnnBDCnt)
        For intI = 0 To UBound(objPar) - 1 Step 2
            Comando.Parameters.AddWithValue(objPar(intI), objPar(intI + 1))
        Next
    End Function
End Class
End Namespace
