Imports System.Data.SqlClient

Namespace TeldeLio
''' <summary>
''' Grupos y almacenes que entran en la póliza de costo de venta (frmCnt_IntCtoVta toma los de aScv = "1"
''' de vwGpo y vwAlm en Operaciones). Marca cada uno y graba su aScv; pide al menos un grupo y un almacén.
''' </summary>
Public Class frmCnt_AsigCtoVta
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlConnection
    Private cmdOpe As New SqlCommand
    Private strOpe As String
    Private lstGpo As New List(Of String)
    Private lstAlm As New List(Of String)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmCnt_AsigCtoVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Exhibe_Listas()
        clbGpo.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' 0 y 2 son separadores: 1 Grabar, 3 Cancelar.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                Proceso_grabar()
            Case 3
                Exhibe_Listas()
        End Select
    End Sub

    Private Sub Exhibe_Listas()
        ErrorProv.SetError(clbGpo, "")
        ErrorProv.SetError(clbAlm, "")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            Leer_Vista("vwGpo", clbGpo, lstGpo)
            Leer_Vista("vwAlm", clbAlm, lstAlm)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDOpe.Close()
        End Try
    End Sub

    Private Sub Leer_Vista(ByVal strVista As String, ByVal clb As CheckedListBox, ByVal lst As List(Of String))
        clb.Items.Clear()
        lst.Clear()
        strOpe = "SELECT * FROM " & strVista & " ORDER BY aCve"
        cmdOpe = New SqlCommand(strOpe, cnnBDOpe)
        Using dar As SqlDataReader = cmdOpe.ExecuteReader
            While dar.Read
                lst.Add(dar("aCve").ToString.Trim)
                clb.Items.Add(dar("aCve").ToString.Trim & "  " & dar("aNom").ToString.Trim, dar("aScv").ToString.Trim = "1")
            End While
        End Using
        cmdOpe.Dispose()
    End Sub

    Private Sub Proceso_grabar()
        ErrorProv.SetError(clbGpo, "")
        ErrorProv.SetError(clbAlm, "")
        If clbGpo.CheckedItems.Count = 0 Then
            Rechazar(clbGpo, "Seleccione al menos un grupo")
            Exit Sub
        End If
        If clbAlm.CheckedItems.Count = 0 Then
            Rechazar(clbAlm, "Seleccione al menos un almacén")
            Exit Sub
        End If
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            Grabar_Vista("vwGpo", clbGpo, lstGpo)
            Grabar_Vista("vwAlm", clbAlm, lstAlm)
            cnnBDOpe.Close()
            strTipo = "M"
            strActividad = "Modificación: Grupos y almacenes de costo de venta"
            Registra_seguridad()
            Beep()
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDOpe.Close()
        End Try
    End Sub

    Private Sub Grabar_Vista(ByVal strVista As String, ByVal clb As CheckedListBox, ByVal lst As List(Of String))
        strOpe = "UPDATE " & strVista & " SET aScv = @Scv WHERE aCve = @Cve"
        For intI As Integer = 0 To lst.Count - 1
            cmdOpe = New SqlCommand(strOpe, cnnBDOpe)
            cmdOpe.Parameters.AddWithValue("@Scv", If(clb.GetItemChecked(intI), "1", "0"))
            cmdOpe.Parameters.AddWithValue("@Cve", lst(intI))
            cmdOpe.ExecuteNonQuery()
            cmdOpe.Dispose()
        Next
    End Sub

    Private Sub Rechazar(ByVal ctl As Control, ByVal strMsg As String)
        Beep()
        ErrorProv.SetError(ctl, strMsg)
        MessageBox.Show(strMsg, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ctl.Focus()
    End Sub

End Class
End Namespace
