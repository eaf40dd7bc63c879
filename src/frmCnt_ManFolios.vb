' Loads two integer folio counters from the CntPrm row with key 0001 into text boxes when the form
' opens, and writes them back when toolbar button index 2 is clicked. Leer_Parametros reads the
' row, and Grabar_parametros builds an UPDATE string that Actualiza_datos executes. Only a
' successful execution sets bolGrabado, which lets the click handler call Registra_seguridad and
' close the form. The methods share one connection field and pass the SQL through strPrm and
' strDatos.
Imports System.Data.SqlClient
Namespace TeldeLio
Public Class frmCnt_ManFolios

    Dim claExhibeLogo As New claseExhibeLogo
    ' Conexiones y Definiciones
    Dim cnnBDCnt As New SqlConnection
    Dim dapCnt As New SqlDataAdapter
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim cmdDatos As New SqlCommand
    Dim darDatos As SqlDataReader
    Dim strPrm, strDatos As String
    ''' <summary>
    ''' Key of the CntPrm row this form reads and updates.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim bolExisteRegistro As Boolean
    Dim bolGrabado As Boolean

    Dim strFolDg, strFolMa As String
    Dim intFolDg, intFolMa As Integer

    Private Sub frmCnt_ManFolios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Leer_Parametros()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only the button at index 2 acts; clicks on any other button do nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    ' Reset before saving. Actualiza_datos reports its own errors and only sets
                    ' this on success, so after a failed update the handler stops before logging
                    ' or closing.
                    bolGrabado = False
                    Grabar_parametros()
                    If Not bolGrabado Then Exit Sub
                    strTipo = "M"
                    ' Val reads the leading number from the text, so "12ab" is logged as 12 and
                    ' non-numeric text as 0.
                    strActividad = "Modificación: Folios. Dg:" + CStr(Val(txtFdg.Text)) + ", May:" + CStr(Val(txtFma.Text))
                    Registra_seguridad()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
    End Sub
    Private Sub Leer_Parametros()

        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " + PreparaStr(strClave)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()

            ' If no row has key 0001, the boxes keep their designer values and bolExisteRegistro
            ' stays False.
            If darCnt.HasRows AndAlso darCnt.Read() Then
                Try
                    ' Ordinal reads expect the fourth and fifth columns of SELECT * to be
                    ' integers. A NULL or another type throws, and the inner Catch reports it.
                    intFolDg = darCnt.GetInt32(3)
                    intFolMa = darCnt.GetInt32(4)
                    txtFdg.Text = intFolDg.ToString
                    txtFma.Text = intFolMa.ToString
                    bolExisteRegistro = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then
                darCnt.Close()
            End If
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
            bolGrabado = True
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Grabar_parametros()
        Try

            ' Val then CStr normalises each box, so " 0042" is sent as '42'. Empty text becomes
            ' '0' rather than NULL, because CStr(0) is "0".
            strPrm = "UPDATE CntPrm SET CntPrm_Fdg = " + PreparaStr(CStr(Val(txtFdg.Text))) + " ,CntPrm_Fma = " + PreparaStr(CStr(Val(txtFma.Text))) + " WHERE CntPrm_Cve = " + PreparaStr(strClave)
            dapCnt.UpdateCommand = New SqlCommand(strPrm, cnnBDCnt)
            ' Actualiza_datos runs whatever is in strDatos, so this must be set before the call.
            strDatos = strPrm
            Actualiza_datos()
            ' Reached whether or not the update succeeded, because Actualiza_datos catches its own
            ' errors.
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or whitespace input becomes NULL. Otherwise single
    ''' quotes are doubled and the trimmed value is quoted, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

End Class
End Namespace
