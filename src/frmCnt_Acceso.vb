Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_Acceso
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' The connection and command are fields reused on every attempt. Each validation reassigns the
    ''' connection string, reopens the connection and builds a new command, and the Finally block
    ''' closes and disposes them again.
    ''' </summary>
    Dim cnnBDSEG As New SqlConnection
    Dim cmdSeg As New SqlCommand
    Dim darSeg As SqlDataReader
    Dim strNombre As String
    Dim strPassword As String

    ''' <summary>
    ''' Resetting modPassword on every load means a caller that checks it after the dialog closes
    ''' sees True only if Validar_Acceso accepted a user during this showing.
    ''' </summary>
    Private Sub frmCnt_Acceso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modPassword = False
        lblEmpresa.Text = modNombreEmpresa
        txtClave.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Any button index other than 2 or 3 falls through and does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Aceptar
                Validar_Acceso()
            Case 3 'Salir
                ' Leaving through Exit forces modPassword to False, so closing this way counts as
                ' a failed sign-in.
                modPassword = False
                Me.Close()
        End Select
    End Sub

    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Marking the key handled keeps the Enter character out of the password box, and Enter
            ' then acts like Accept.
            e.Handled = True
            Validar_Acceso()
        End If
    End Sub

    ''' <summary>
    ''' Looks the user's key up in BDSeg.SegUsuarios and compares the password. On success sets the
    ''' user globals and modPassword = True and closes; otherwise the message and the form stays.
    ''' </summary>
    Private Sub Validar_Acceso()
        ' Error marks from a previous attempt are cleared first, so only the current failure
        ' shows.
        ErrorProv.SetError(txtClave, "")
        ErrorProv.SetError(txtPassword, "")
        If txtClave.Text.Trim = "" Then
            Beep()
            ErrorProv.SetError(txtClave, "Capture la clave del usuario")
            txtClave.Focus()
            Exit Sub
        End If
        ' Nothing in strNombre marks that no row was found. An empty strPassword means a NULL
        ' stored password matches a blank password entry.
        strNombre = Nothing
        strPassword = ""
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            cmdSeg = New SqlCommand("SELECT SegUsuarios_Nombre, SegUsuarios_Password FROM SegUsuarios WHERE SegUsuarios_Clave = @Clave", cnnBDSEG)
            cmdSeg.Parameters.AddWithValue("@Clave", txtClave.Text.Trim)
            darSeg = cmdSeg.ExecuteReader
            ' Only the first matching row is read.
            If darSeg.Read Then
                strNombre = darSeg.GetString(0).Trim
                If Not darSeg.IsDBNull(1) Then strPassword = darSeg.GetString(1).Trim
            End If
            darSeg.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The early exit still runs Finally, so the connection is closed. The user checks
            ' below never run and the form stays open.
            Exit Sub
        Finally
            cmdSeg.Dispose()
            cnnBDSEG.Close()
        End Try
        If strNombre Is Nothing Then
            Beep()
            ErrorProv.SetError(txtClave, "El usuario no existe")
            MessageBox.Show("El usuario " & txtClave.Text.Trim & " no existe.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtClave.Focus()
            Exit Sub
        End If
        ' Both sides are trimmed, so a typed "abc " matches a stored "abc".
        If txtPassword.Text.Trim <> strPassword Then
            Beep()
            ErrorProv.SetError(txtPassword, "Contraseña incorrecta")
            MessageBox.Show("La contraseña es incorrecta.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPassword.Text = ""
            txtPassword.Focus()
            Exit Sub
        End If
        ' Both the working pair and the Acceso pair of key and name are set, and the about box
        ' shows the Acceso pair.
        modClaveUsuario = txtClave.Text.Trim
        modClaveUsuarioAcceso = modClaveUsuario
        modNombreUsuario = strNombre
        modNombreUsuarioAcceso = strNombre
        modPassword = True
        Me.Close()
    End Sub

End Class
End Namespace
