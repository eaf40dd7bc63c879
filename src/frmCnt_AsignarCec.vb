Imports System.Data.SqlClient

Namespace TeldeLio
''' <summary>
''' Asigna centros de costo (CntCec) a la cuenta modCta / modDes: marca las posiciones del vector
''' CntCat_Cen (una por clave de centro, 001 a 100), lo graba en la cuenta y lo deja en modVecCC, que
''' la forma que la abrió vuelve a exhibir.
''' </summary>
Public Class frmCnt_AsignarCec
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDCnt As New SqlConnection
    Private cmdCec As New SqlCommand
    Private strCec As String
    Private strVecCC As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmCnt_AsignarCec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        lblCta.Text = modCta
        lblDes.Text = modDes
        Exhibe_Cec()
        clbCec.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' 0 y 2 son separadores: 1 Grabar, 3 Cancelar.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                Proceso_grabar()
            Case 3
                Exhibe_Cec()
        End Select
    End Sub

    ''' <summary>
    ''' Lista los centros de costo marcando los que tienen "1" en su posición de modVecCC.
    ''' </summary>
    Private Sub Exhibe_Cec()
        strVecCC = Mid(modVecCC & StrDup(100, "0"), 1, 100)
        clbCec.Items.Clear()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCec = "SELECT * FROM CntCec ORDER BY CntCec_Clave"
            cmdCec = New SqlCommand(strCec, cnnBDCnt)
            Using dar As SqlDataReader = cmdCec.ExecuteReader
                While dar.Read
                    Dim intPos As Integer = CInt(Val(dar(0).ToString))
                    If intPos >= 1 And intPos <= 100 Then
                        clbCec.Items.Add(dar(0).ToString.Trim & "  " & dar(1).ToString.Trim, Mid(strVecCC, intPos, 1) = "1")
                    End If
                End While
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCec.Dispose()
            cnnBDCnt.Close()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        If modCta.Trim = "" Then
            MessageBox.Show("Seleccione una cuenta contable", "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        For intI As Integer = 0 To clbCec.Items.Count - 1
            Mid(strVecCC, CInt(Val(clbCec.Items(intI).ToString)), 1) = If(clbCec.GetItemChecked(intI), "1", "0")
        Next
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCec = "UPDATE CntCat SET CntCat_Cen = @Cen WHERE CntCat_Clave = @Cta"
            cmdCec = New SqlCommand(strCec, cnnBDCnt)
            cmdCec.Parameters.AddWithValue("@Cen", strVecCC)
            cmdCec.Parameters.AddWithValue("@Cta", modCta.Trim)
            cmdCec.ExecuteNonQuery()
            cnnBDCnt.Close()
            modVecCC = strVecCC
            strTipo = "M"
            strActividad = Mid("Modificación: Centros de costo de la cuenta, " & modCta.Trim & ", " & modDes.Trim, 1, 200)
            Registra_seguridad()
            Beep()
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCec.Dispose()
            cnnBDCnt.Close()
        End Try
    End Sub

End Class
End Namespace
