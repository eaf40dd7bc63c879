Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_MesAud
    Private claExhibeLogo As New claseExhibeLogo
    Private ctrlVecMes(12) As CheckBox
    Private strVecAud As String
    Private intI As Integer

    Private Sub frmCnt_MesAud_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Slot 0 stays Nothing so that index N is the check box for month N, matching the 1-to-12
        ' loops and the Mid positions below.
        ctrlVecMes = New CheckBox() {Nothing, chk01, chk02, chk03, chk04, chk05, chk06, chk07, chk08, chk09, chk10, chk11, chk12}
        Leer_Parametros()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Index 2 in tbaPrincipal.Buttons saves; a click on any other button does nothing.
            Case 2 'Grabar
                ' Position N of the vector is month N; "1" marks it audited.
                strVecAud = ""
                For intI = 1 To 12
                    ' Builds a 12-character string, so with only January and March checked it is
                    ' "101000000000".
                    strVecAud &= IIf(ctrlVecMes(intI).Checked, "1", "0")
                Next
                Try
                    Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                        Dim cmdPrm As New SqlCommand("UPDATE CntPrm SET CntPrm_Aud = @Aud WHERE CntPrm_Cve = @Cve", cnnBDCnt)
                        cmdPrm.Parameters.AddWithValue("@Aud", strVecAud)
                        cmdPrm.Parameters.AddWithValue("@Cve", "0001")
                        cnnBDCnt.Open()
                        cmdPrm.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' When the update fails, the form stays open, modVecAud keeps its old value
                    ' and no activity is logged.
                    Exit Sub
                End Try
                ' The module copy changes only after the update succeeds.
                modVecAud = strVecAud
                strTipo = "M"
                strActividad = "Modificación: Meses auditados, " & strVecAud
                Registra_seguridad()
                Me.Close()
        End Select
    End Sub

    Private Sub Leer_Parametros()
        strVecAud = ""
        Try
            Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                Dim cmdPrm As New SqlCommand("SELECT CntPrm_Aud FROM CntPrm WHERE CntPrm_Cve = @Cve", cnnBDCnt)
                cmdPrm.Parameters.AddWithValue("@Cve", "0001")
                cnnBDCnt.Open()
                ' When no row matches, ExecuteScalar returns Nothing and ToString throws, so the
                ' error is shown and the vector stays empty.
                strVecAud = cmdPrm.ExecuteScalar.ToString
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        For intI = 1 To 12
            ' Mid returns "" past the end of the string, so an empty or short vector leaves the
            ' remaining months unchecked.
            ctrlVecMes(intI).Checked = (Mid(strVecAud, intI, 1) = "1")
        Next
    End Sub
End Class
End Namespace
