Option Strict Off
Option Explicit On

Namespace TeldeLio
Public Class claseManualUsuario

    ''' <summary>
    ''' Opens modManualSis from the folder modPathMan on the current drive with the desktop's
    ''' viewer for its type.
    ''' </summary>
    Public Sub Proc_ManualUsuario()

        Dim strManual As String = Mid(CurDir(), 1, 2) & Replace(modPathMan, "/", "\") & modManualSis
        If Not System.IO.File.Exists(strManual) Then
            MessageBox.Show("No se localizó el manual del usuario:" & Chr(13) & strManual, "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Process.Start(strManual)

    End Sub

End Class
End Namespace
