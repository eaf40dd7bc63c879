Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_AnoOperacion
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim intAno As Integer
    Dim intAnoSeg As Integer

    ''' <summary>
    ''' Lists the years from 2000 to the one SegAnos holds (modAno, read by the menu), the latest
    ''' first; a year is installed when its database BDCnt_lic_year opens.
    ''' </summary>
    Private Sub frmCnt_AnoOperacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        intAnoSeg = Val(modAno)
        If intAnoSeg < 2000 Then intAnoSeg = Today.Year
        cmbAno.Items.Clear()
        For intAno = intAnoSeg To 2000 Step -1
            cmbAno.Items.Add(intAno.ToString)
        Next
        cmbAno.SelectedIndex = 0
        cmbAno.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Aceptar
                Asigna_Ano()
        End Select
    End Sub

    Private Sub Asigna_Ano()
        Dim strBDCnt As String = "BDCnt_" & modClaveLicencia & "_" & cmbAno.SelectedItem
        Try
            cnnBDCnt.ConnectionString = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDCnt & ";POOLING=FALSE"
            cnnBDCnt.Open()
        Catch ex As Exception
            Beep()
            ErrorProv.SetError(cmbAno, "No existe la Base de Datos")
            cmbAno.Focus()
            Exit Sub
        Finally
            cnnBDCnt.Close()
        End Try
        ErrorProv.SetError(cmbAno, "")
        modAno = cmbAno.SelectedItem
        modstrBDCnt = strBDCnt
        Me.Close()
    End Sub

End Class
End Namespace
