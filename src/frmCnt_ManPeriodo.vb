Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ManPeriodo
    ''' <summary>
    ''' Lets the user pick the operating month and saves it, as two digits, to the period of
    ''' parameter row "0001". When the update succeeds, it sets the shared month, month name and
    ''' last-day globals, logs the change and closes. When it fails, it shows the error and leaves
    ''' the globals and the form as they were.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    Private strMes As String

    Private Sub frmCnt_ManPeriodo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' A stored month outside 1 to 12 leaves the list with no selection, so saving is refused
        ' until the user picks a month.
        If Val(modMesOpe) >= 1 And Val(modMesOpe) <= 12 Then cmbMes.SelectedIndex = CInt(Val(modMesOpe)) - 1
        cmbMes.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Grabar
                If cmbMes.SelectedIndex = -1 Then
                    Beep()
                    ErrorProv.SetError(cmbMes, "Seleccione el mes de operación")
                    Exit Sub
                End If
                ErrorProv.SetError(cmbMes, "")
                ' Index 0 is January, so index 2 is saved as "03".
                strMes = Format(cmbMes.SelectedIndex + 1, "00")
                Try
                    Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                        Dim cmdPrm As New SqlCommand("UPDATE CntPrm SET CntPrm_Per = @Per WHERE CntPrm_Cve = @Cve", cnnBDCnt)
                        cmdPrm.Parameters.AddWithValue("@Per", strMes)
                        cmdPrm.Parameters.AddWithValue("@Cve", "0001")
                        cnnBDCnt.Open()
                        cmdPrm.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                ' The callers read the month, its name and its last day from these globals.
                modMesOpe = strMes
                modNomMes = cmbMes.Text
                Select Case cmbMes.SelectedIndex + 1
                    Case 4, 6, 9, 11
                        modDia = "30"
                    Case 2
                        ' February gets 29 when the year divides by 4, for example 2024, and 28
                        ' otherwise.
                        modDia = IIf(Val(modAno) Mod 4 = 0, "29", "28")
                    Case Else
                        modDia = "31"
                End Select
                strTipo = "M"
                strActividad = "Modificación: Período de operación, " & modNomMes
                Registra_seguridad()
                Me.Close()
        End Select
    End Sub
End Class
End Namespace
