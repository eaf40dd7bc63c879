' Maintains the CntRepCat catalogue of custom reports: the user enters a numeric key, the form
' looks it up and shows its title, and the toolbar then saves, cancels or deletes. When the key
' reaches full length, Leer_RepPer runs and records in bolExisteRepPer whether the row exists;
' Proceso_grabar uses that flag to choose between UPDATE and INSERT. Every write builds SQL text
' in strDatos and runs it through Actualiza_datos, which opens cnnBDCnt, executes the statement,
' closes the connection and sets bolError for the caller. Successful saves and deletes are passed
' to Registra_seguridad through strTipo and strActividad. Deletes also remove the matching CntRep
' rows.
Namespace TeldeLio
Public Class frmCnt_AltaRepPer
    Inherits System.Windows.Forms.Form
    Private claExhibeLogo As New claseExhibeLogo  'Declara la clase
    '_______________________________________________________________________________

    'Conexión
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCntTrans As New SqlClient.SqlConnection
    Dim cnnBDCntCdx As New SqlClient.SqlConnection

    Dim dapRepPer As New SqlClient.SqlDataAdapter
    Dim cmdRepPer As New SqlClient.SqlCommand
    Dim darRepPer As SqlClient.SqlDataReader
    Dim dasRepPer As New DataSet
    Dim strRepPer As String

    Dim dapRepCdx As New SqlClient.SqlDataAdapter
    Dim cmdRepCdx As New SqlClient.SqlCommand
    Dim darRepCdx As SqlClient.SqlDataReader
    Dim dasRepCdx As New DataSet
    Dim strRepCdx As String
    ''' <summary>
    ''' SQL statement for Actualiza_datos to run; callers assign it immediately before each call.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    '____________________

    Dim bolExisteRepPer As Boolean
    ''' <summary>
    ''' Selects which prompt Exhibe_mensaje shows; Respuesta holds the answer to the Yes/No prompt.
    ''' </summary>
    Dim intMensaje As Integer
    Dim Respuesta
    ''' <summary>
    ''' Set by Actualiza_datos on every call, True when the statement threw; callers check it to
    ''' skip auditing and, for deletes, the CntRep cleanup.
    ''' </summary>
    Dim bolError As Boolean
    Dim strTemporal As String

    'Validaciones
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer

    Dim claRegSeg As New claseRegistraSeguridad  'Crea clase de Registro de seguridad

    ''' <summary>
    ''' Fills the message table before any validation can read it, and starts with the description
    ''' and edit buttons disabled so only a key can be entered.
    ''' </summary>
    Private Sub frmCnt_AltaRepPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()    'Despliega logo
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveCnt = ""
        strRepPer = ""

        Msg_Error()

        Inicializar_camposTxt()

        ActivarInactivar_campos(False)

        txtRep.Focus()

    End Sub

    Private Sub frmCnt_AltaRepPer_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Inicializar_camposTxt()

        txtRep.Focus()

    End Sub

    ''' <summary>
    ''' Dispatches on the clicked button's position in the toolbar; button 2 is not among those
    ''' ActivarInactivar_campos toggles, so lookup stays available before a key is entered.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2  'Consulta de reportes
                Try
                    Dim frmCnt_ConRepPer As New frmCnt_ConsultaRepPer
                    frmCnt_ConRepPer.ShowDialog()
                    frmCnt_ConRepPer.Dispose()

                    ' The lookup dialog's choice arrives through modRepPer, and a blank value
                    ' means nothing was chosen; assigning txtRep.Text fires TextChanged, which
                    ' runs the lookup when the key is full length.
                    If modRepPer = "" Then
                        txtRep.Focus()
                        Exit Sub
                    End If

                    txtRep.Text = modRepPer
                    txtDesc.Focus()

                Catch excT As Exception
                    MessageBox.Show(excT.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 8

                ' Exceptions from save and cancel are discarded here; Proceso_grabar shows its own
                ' errors in message boxes.
                Try
                    Proceso_grabar()
                Catch excT As Exception
                End Try

            Case 10     'Cancelar

                Try
                    Proceso_cancelar()
                Catch excT As Exception
                End Try

            Case 12 'Elimina registro

                ' Not wrapped in a Try because Proceso_borrar catches its own errors.
                Proceso_borrar()

        End Select

    End Sub

    Private Sub txtRep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRep.TextChanged

        ' The lookup runs only once the key reaches MaxLength, then the key box is locked so the
        ' key cannot change while its description is edited; save, cancel, delete and
        ' txtDesc_KeyUp re-enable it.
        If Len(txtRep.Text) = txtRep.MaxLength Then
            Proceso_claveRepPer()
            txtRep.Enabled = False
            txtDesc.Focus()
        End If

    End Sub

    Private Sub txtRep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRep.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRep.Text) <> txtRep.MaxLength Then
                ' Left-pads with zeros to three characters, so "7" becomes "007"; the new text
                ' fires TextChanged, which runs the lookup when that length equals MaxLength.
                txtRep.Text = StrDup(3 - Len(txtRep.Text.Trim), "0") & txtRep.Text.Trim
            End If
        End If

    End Sub

    Private Sub txtRep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRep.KeyPress

        ' Enter, Tab and Escape characters are marked handled so they are not inserted, and
        ' padding on Enter happens in KeyDown; after that only digits and control keys such as
        ' Backspace get through.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Exit Sub
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp

        ' Up or Escape abandons the current key: fields are cleared, editing is disabled and focus
        ' returns to the key box, as in Proceso_cancelar.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Inicializar_camposTxt()
            ActivarInactivar_campos(False)
            txtRep.Enabled = True
            txtRep.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Context-menu route to the same lookup dialog as toolbar button 2, without its error handler.
    ''' </summary>
    Private Sub cmnuConTipPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConTipPol.Click

        Dim frmCnt_ConRepPer As New frmCnt_ConsultaRepPer
        frmCnt_ConRepPer.ShowDialog()
        frmCnt_ConRepPer.Dispose()

        If modRepPer = "" Then
            txtRep.Focus()
            Exit Sub
        End If

        txtRep.Text = modRepPer
        txtDesc.Focus()

    End Sub

    Private Sub Inicializar_camposTxt()

        txtRep.Text = ""
        txtDesc.Text = ""
        ' Also clears any error marker left by ValidaDesc.
        ErrorProv.SetError(txtDesc, "")

    End Sub

    ''' <summary>
    ''' True enables the description and buttons 4, 8, 10 and 12 for editing a loaded key; False
    ''' returns to key-entry mode.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)


        txtDesc.Enabled = bolValor
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor

    End Sub

    Private Sub Proceso_claveRepPer()

        ' Editing is enabled whether or not a row is found, so an unknown key can be saved as a
        ' new record.
        ActivarInactivar_campos(True)
        Leer_RepPer()

        txtDesc.Focus()

    End Sub

    Private Sub Leer_RepPer()

        Try

            ' Reset first so that a missing row or a failed read leaves the save on the INSERT
            ' path.
            bolExisteRepPer = False

            'Conexión con la base de datos
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strRepPer = "SELECT * FROM CntRepCat " & _
                        "WHERE CntRepCat_Rep = " & PreparaStr(txtRep.Text)

            cmdRepPer = New SqlClient.SqlCommand(strRepPer, cnnBDCnt)
            dapRepPer.SelectCommand = New SqlClient.SqlCommand(strRepPer, cnnBDCnt)
            darRepPer = cmdRepPer.ExecuteReader()

            If darRepPer.HasRows = True Then

                If darRepPer.Read() = True Then

                    ' Index 1 is the second column of SELECT *; a NULL there throws, and the Catch
                    ' shows the message.
                    txtDesc.Text = darRepPer.GetString(1).Trim

                    bolExisteRepPer = True

                End If

            End If

        Catch excT As Exception
            MessageBox.Show(excT.Message)
        Finally

            cmdRepPer.Dispose()
            dapRepPer.Dispose()
            ' The reader is Nothing if the query failed before ExecuteReader returned.
            If Not darRepPer Is Nothing Then darRepPer.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try

    End Sub

    Private Sub Proceso_grabar()

        'Validaciones antes de grabar
        If ValidaDesc() <> True Then
            txtDesc.Focus()
            Exit Sub
        End If

        Try

            ' bolExisteRepPer, set by Leer_RepPer, chooses between updating the title of an
            ' existing key and inserting the key and title as a new row.
            If bolExisteRepPer = True Then

                strRepPer = "UPDATE CntRepCat SET " & _
                            "CntRepCat_Tit = " & PreparaStr(txtDesc.Text) & _
                            " WHERE CntRepCat_Rep = " & PreparaStr(txtRep.Text)

                dapRepPer.UpdateCommand = New SqlClient.SqlCommand(strRepPer, cnnBDCnt)
                strDatos = strRepPer
                Actualiza_datos()
                ' On failure the audit and beep are skipped, but the form is still cleared below.
                If bolError = True Then Exit Try

                'Registra seguridad
                strTipo = "M"
                strActividad = "Modificación: Reporte personalizado " & txtRep.Text & ", " & txtDesc.Text
                Registra_seguridad()

                Beep()

            Else

                bolExisteRepPer = True

                ' Values are inserted by column position: key first, then title.
                strRepPer = "INSERT INTO CntRepCat VALUES (" & _
                            PreparaStr(txtRep.Text) & "," & _
                            PreparaStr(txtDesc.Text) & ")"

                dapRepPer.InsertCommand = New SqlClient.SqlCommand(strRepPer, cnnBDCnt)
                strDatos = strRepPer
                Actualiza_datos()
                If bolError = True Then Exit Try

                'Registra seguridad
                strTipo = "A"
                strActividad = "Alta: Reporte personalizado " & txtRep.Text & ", " & txtDesc.Text
                Registra_seguridad()

                Beep()

            End If

        Catch excT As Exception
            MessageBox.Show(excT.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapRepPer.Dispose()

        End Try

        ' Reached after success or failure alike; only a failed validation returns early with the
        ' description kept.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)

        txtRep.Enabled = True
        txtRep.Focus()

    End Sub

    Private Sub Proceso_cancelar()

        Inicializar_camposTxt()
        ActivarInactivar_campos(False)

        txtRep.Enabled = True
        txtRep.Focus()

    End Sub

    Private Sub Proceso_borrar()

        '1. Pide confirmacion
        intMensaje = 1
        ' Case 1 of Exhibe_mensaje stores the Yes/No answer in Respuesta.
        Exhibe_mensaje()

        If Respuesta = vbYes Then


            Try
                strRepPer = "DELETE CntRepCat WHERE CntRepCat_Rep = " & PreparaStr(txtRep.Text)
                dapRepPer.DeleteCommand = New SqlClient.SqlCommand(strRepPer, cnnBDCnt)
                strDatos = strRepPer
                Actualiza_datos()
                If bolError = True Then Exit Try

                'Registra seguridad
                strTipo = "B"
                strActividad = "Baja: Reporte personalizado " & txtRep.Text & ", " & txtDesc.Text
                Registra_seguridad()

            Catch excT As Exception
                MessageBox.Show(excT.Message.ToString)
            Finally

                dapRepPer.Dispose()

            End Try

            ' CntRep rows for the same key are removed only after the catalogue delete succeeded,
            ' as a separate statement.
            If bolError = False Then Borrar_reporteCdx()

        End If

        Inicializar_camposTxt()

        ActivarInactivar_campos(False)

        txtRep.Enabled = True
        txtRep.Focus()

    End Sub

    Private Sub Borrar_reporteCdx()

        Try
            strRepCdx = "DELETE CntRep WHERE CntRep_Rep = " & PreparaStr(txtRep.Text)
            dapRepCdx.DeleteCommand = New SqlClient.SqlCommand(strRepCdx, cnnBDCnt)
            strDatos = strRepCdx
            Actualiza_datos()
            Beep()
        Catch excT As Exception
            MessageBox.Show(excT.Message.ToString)
        Finally
            dapRepCdx.Dispose()
        End Try

    End Sub

    Private Sub Actualiza_datos()

        Try

            ' Reset on each call so that an earlier failure does not carry over to the caller's
            ' check.
            bolError = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' The affected-row count is not read, so an UPDATE or DELETE that matches no rows
            ' still counts as success.
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()

        Catch excT As Exception
            bolError = True
            MessageBox.Show(excT.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    Private Sub Msg_Error()

        ' Only MsgErr(0) is read in this form, by ValidaDesc.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"

    End Sub

    Private Function ValidaDesc() As Boolean

        ' Rejects empty text and any text that starts with a space, so " Ventas" fails while
        ' "Ventas " passes; on failure txtDesc is marked with MsgErr(0).
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDesc, "")
            Return True
        End If

    End Function

    Private Function PreparaStr(ByVal strValor As String) As String

        ' Blank or all-space input becomes an unquoted NULL; otherwise single quotes are doubled
        ' and the value is trimmed and quoted, so " it's " becomes 'it''s'.
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")

        Return "'" & strValor.Trim & "'"

    End Function


    Private Sub Exhibe_mensaje()

        ' Case 1 stores the Yes/No answer in Respuesta; case 2 only informs the user and leaves
        ' Respuesta unchanged.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el reporte? ", _
                "Aviso!", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", _
                "Opción no permitida!", MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)

        End Select

    End Sub

End Class
End Namespace
