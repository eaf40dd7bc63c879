Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_BorrarSeguridad
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' One connection and one command, reused by both Ejecuta_Seg calls and opened and closed
    ''' within each call.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cmdSeg As New SqlCommand
    Dim strSeg As String
    Dim strFecha As String
    ''' <summary>
    ''' Holds the count from the first call, then the number of rows actually deleted, which feeds
    ''' the log and the final message.
    ''' </summary>
    Dim intReg As Integer
    Dim Respuesta As Object

    Private Sub frmCnt_BorrarSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        dtpFecha.Value = Today.Date
        dtpFecha.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Borrar
                ' Short date in the current culture, used only in messages and the log text.
                strFecha = dtpFecha.Value.ToShortDateString
                ' Only the date parts are compared, so today itself is allowed.
                If dtpFecha.Value.Date > Today.Date Then
                    Beep()
                    ErrorProv.SetError(dtpFecha, "La fecha no puede ser mayor a la fecha actual")
                    MessageBox.Show("La fecha no puede ser mayor a la fecha actual", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    dtpFecha.Focus()
                    Exit Sub
                End If
                ErrorProv.SetError(dtpFecha, "")
                strSeg = "SELECT COUNT(*) FROM CntSeguridad WHERE CntSeguridad_Fecha < @Fec"
                Ejecuta_Seg(True)
                ' Zero also comes back when the count fails, since Ejecuta_Seg sets intReg to 0 on
                ' error.
                If intReg = 0 Then
                    MessageBox.Show("No existen registros de seguridad hasta el " & strFecha, "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    dtpFecha.Focus()
                    Exit Sub
                End If
                Respuesta = MessageBox.Show("Se borrarán " & intReg.ToString & " registros de seguridad hasta el " & strFecha & "." & vbCr & _
                    "¿Desea continuar?", "Status", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If Respuesta = DialogResult.Yes Then
                    strSeg = "DELETE FROM CntSeguridad WHERE CntSeguridad_Fecha < @Fec"
                    Ejecuta_Seg(False)
                    ' The log entry is written after the delete, so the new row is not among those
                    ' removed.
                    strTipo = "B"
                    strActividad = "Borrado: Seguridad hasta el " & strFecha & ". " & intReg.ToString & " registros."
                    Registra_seguridad()
                    MessageBox.Show("Se borraron " & intReg.ToString & " registros de seguridad", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs strSeg with @Fec the day after the chosen date, so the chosen day is included. Counting
    ''' leaves the count in intReg; deleting leaves the rows deleted there.
    ''' </summary>
    Private Sub Ejecuta_Seg(ByVal bolContar As Boolean)
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdSeg = New SqlCommand(strSeg, cnnBDCnt)
            ' For example, choosing 15/03 sends 16/03 00:00, so a row stamped 15/03 23:59 matches
            ' "<" in both the count and the delete.
            cmdSeg.Parameters.AddWithValue("@Fec", dtpFecha.Value.Date.AddDays(1))
            If bolContar Then
                ' COUNT(*) comes back as a single scalar, converted with CInt.
                intReg = CInt(cmdSeg.ExecuteScalar)
            Else
                intReg = cmdSeg.ExecuteNonQuery
            End If
        Catch ex As Exception
            intReg = 0
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally always disposes and closes. When Open fails, cmdSeg still holds the previous
            ' or initial command, and Close on an unopened connection does nothing.
            cmdSeg.Dispose()
            cnnBDCnt.Close()
        End Try
    End Sub

End Class
End Namespace
