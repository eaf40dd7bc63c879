Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_DatGrl
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' The whole vector as Leer_Parametros read it. The save writes it back with only character 2
    ''' changed, so the other characters keep their stored values.
    ''' </summary>
    Private strVecCnt As String = ""

    Private Sub frmCnt_DatGrl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' The company name comes from the licence; it is shown, not edited.
        lblEmpresa.Text = modNombreEmpresa
        Leer_Parametros()
        txtDom.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Grabar
                ' The RFC is the only required field; without it nothing is saved and the error
                ' icon marks the box.
                If txtRfc.Text.Trim = "" Then
                    Beep()
                    ErrorProv.SetError(txtRfc, "Este campo requiere información")
                    txtRfc.Focus()
                    Exit Sub
                End If
                ' Clears a mark left by an earlier failed attempt.
                ErrorProv.SetError(txtRfc, "")
                ' Character 2 of the vector switches the interface to Operación on or off by hand.
                If Len(strVecCnt) >= 2 Then Mid(strVecCnt, 2, 1) = IIf(chkOpe.Checked, "1", "0")
                Try
                    ' Using closes the connection even when the update throws.
                    Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                        Dim cmdPrm As New SqlCommand("UPDATE CntPrm SET CntPrm_Dom = @Dom, CntPrm_Col = @Col, CntPrm_Ciu = @Ciu, CntPrm_Rfc = @Rfc, " & _
                                                     "CntPrm_VecCnt = @Vec WHERE CntPrm_Cve = @Cve", cnnBDCnt)
                        cmdPrm.Parameters.AddWithValue("@Dom", txtDom.Text.Trim)
                        cmdPrm.Parameters.AddWithValue("@Col", txtCol.Text.Trim)
                        cmdPrm.Parameters.AddWithValue("@Ciu", txtCiu.Text.Trim)
                        cmdPrm.Parameters.AddWithValue("@Rfc", txtRfc.Text.Trim)
                        cmdPrm.Parameters.AddWithValue("@Vec", strVecCnt)
                        ' The parameters live in the single row with key "0001", the same row
                        ' Leer_Parametros reads.
                        cmdPrm.Parameters.AddWithValue("@Cve", "0001")
                        cnnBDCnt.Open()
                        cmdPrm.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' On failure the form stays open, and neither modVecCnt nor the audit record
                    ' changes.
                    Exit Sub
                End Try
                ' The menu tests the interface switch before it reads the parameters again.
                modVecCnt = strVecCnt
                ' Registra_seguridad takes its record type and text from these shared fields, so
                ' they must be set before the call.
                strTipo = "M"
                strActividad = "Modificación: Datos generales, " & txtRfc.Text.Trim
                Registra_seguridad()
                Me.Close()
        End Select
    End Sub

    Private Sub Leer_Parametros()
        Try
            Using cnnBDCnt As New SqlConnection(modstrcnnBDCnt)
                Dim cmdPrm As New SqlCommand("SELECT CntPrm_Dom, CntPrm_Col, CntPrm_Ciu, CntPrm_Rfc, CntPrm_VecCnt FROM CntPrm WHERE CntPrm_Cve = @Cve", cnnBDCnt)
                cmdPrm.Parameters.AddWithValue("@Cve", "0001")
                cnnBDCnt.Open()
                Dim darPrm As SqlDataReader = cmdPrm.ExecuteReader
                ' With no parameter row the boxes stay blank and the vector stays empty.
                If darPrm.Read Then
                    txtDom.Text = darPrm(0).ToString.Trim
                    txtCol.Text = darPrm(1).ToString.Trim
                    txtCiu.Text = darPrm(2).ToString.Trim
                    txtRfc.Text = darPrm(3).ToString.Trim
                    ' Not trimmed, so each character keeps its position.
                    strVecCnt = darPrm(4).ToString
                End If
                darPrm.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This also runs after a failed read. An empty or one-character vector gives "" here and
        ' the box is unchecked; such a vector is saved unchanged, so ticking the box then has no
        ' effect.
        chkOpe.Checked = (Mid(strVecCnt, 2, 1) = "1")
    End Sub
End Class
End Namespace
