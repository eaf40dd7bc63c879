' A Windows form that reads and saves two settings from the CntPrm row keyed "0001": whether the
' standard or the backup sales folders are selected, and a URL. On load, Leer_Parametros fills the
' radio buttons and the URL box from that row. On save, Grabar_parametros builds an UPDATE and
' Actualiza_datos runs it. The form then copies the matching module-level paths into the shared
' sales path variables, calls Registra_seguridad with strTipo "M" and an activity text, and
' closes. The one connection field is opened and disposed inside each routine, so each routine
' sets its connection string again before opening it.
Imports System.Data.SqlClient
Imports TeldeLio.Module1
Namespace TeldeLio
Partial Public Class frmCnt_ManCarVta
    Inherits System.Windows.Forms.Form
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDCnt As New SqlConnection
    Private dapCnt As New SqlDataAdapter
    Private darCnt As SqlDataReader
    Private cmdCnt As New SqlCommand
    Private strPrm As String
    Private cmdDatos As New SqlCommand
    Private darDatos As SqlDataReader
    Private strDatos As String
    ''' <summary>
    ''' Key of the single CntPrm row that this form both reads and updates.
    ''' </summary>
    Private strClave As String = "0001"
    Private bolExisteRegistro As Boolean
    ''' <summary>
    ''' Filled by Msg_Error, which sets only indexes 0 to 7 of the 0 to 10 slots.
    ''' </summary>
    Private MsgErr(10) As String
    Private bolError As Boolean
    Private strTemporal As String
    Private intI As Integer
    Private strCarp As String
    Private strSelCarp As String

    Private Sub frmCnt_ManCarVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo
        Msg_Error()

        Call Leer_Parametros()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are matched by their position in the toolbar: index 2 saves and index 4 clears
        ' the URL box. Any other index does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 ' grabar
                Try
                    If ValidaCampos() Then
                        ' strSelCarp must be set before Grabar_parametros, because the UPDATE
                        ' reads it.
                        If rad0.Checked Then strSelCarp = "0" Else strSelCarp = "1"
                        Grabar_parametros()
                        ' If the update failed, the shared paths stay as they were and the form
                        ' stays open.
                        If bolError Then Exit Sub
                        If rad0.Checked Then
                            modPathVenta = modPathVentaStd
                            modPathVenta2 = modPathVentaStd2
                            strCarp = "Standard"
                            strSelCarp = "0"
                        Else
                            modPathVenta = modPathVentaRes
                            modPathVenta2 = modPathVentaRes2
                            strCarp = "Respaldo"
                            strSelCarp = "1"
                        End If
                        ' modPathUrl receives the trimmed text, even when it is empty, while the
                        ' database column gets NULL for a blank URL through PreparaStr.
                        modPathUrl = txtDirUrl.Text.Trim()
                        strTipo = "M"
                        strActividad = "Modificación: Carp Ventas: " & strCarp & ".  Url: " & txtDirUrl.Text.Trim

                        Registra_seguridad()
                        Close()

                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 4
                txtDirUrl.Text = ""

        End Select
    End Sub

    Private Sub Leer_Parametros()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows = True Then
                If darCnt.Read Then
                    Try
                        ' The column is read by position from SELECT *, so this depends on the
                        ' column order of CntPrm. GetString throws on DBNull or a non-string
                        ' value, and that falls back to "0", the standard folders.
                        strSelCarp = darCnt.GetString(34).Trim
                    Catch ex As Exception
                        strSelCarp = "0"
                    End Try

                    ' Any value other than "0", for example "1" or "X", selects the backup option.
                    If strSelCarp = "0" Then
                        rad0.Checked = True
                    Else
                        rad1.Checked = True
                    End If

                    Try
                        txtDirUrl.Text = darCnt.GetString(29).Trim
                    Catch ex As Exception
                        txtDirUrl.Text = ""
                    End Try

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is disposed here, so Actualiza_datos must set ConnectionString again
            ' before it opens the same object.
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            ' The text comes from the VB Err object, which the Catch fills with the same
            ' exception.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Grabar_parametros()
        bolError = False
        Try
            ' The connection is closed at this point. The adapter's UpdateCommand is only
            ' assigned, and the statement actually runs in Actualiza_datos through strDatos.
            Me.strPrm = "UPDATE CntPrm SET CntPrm_SelCarVen = " & PreparaStr(strSelCarp) & " ,CntPrm_DirUrl = " & PreparaStr(txtDirUrl.Text.Trim) & " WHERE CntPrm_Cve = " & PreparaStr(strClave)
            dapCnt.UpdateCommand = New SqlCommand(strPrm, cnnBDCnt)
            strDatos = strPrm
            ' Actualiza_datos shows its own error message and does not rethrow; it sets bolError
            ' so the caller can stop.
            Call Actualiza_datos()
            Beep()
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A blank or all-space value becomes an unquoted NULL. Otherwise single quotes are doubled and
    ''' the trimmed value is quoted, so " O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Private Function ValidaCampos() As Boolean
        Return True
    End Function
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
End Class
End Namespace
