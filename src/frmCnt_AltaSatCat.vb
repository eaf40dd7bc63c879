' A Windows Forms screen that adds, edits and deletes rows of the CntCatSat table, keyed by a code
' whose trimmed length must be 3 or 6. Once a full-length code is in txtCve, Proceso_claveCat
' runs. The code can be typed, padded with Enter or Down, or chosen in frmCnt_ConsultarCatSat and
' returned through modClaveCat. Proceso_claveCat unlocks the edit fields, and Leer_Catalogo fills
' them from any existing row, setting bolExisteCat. Grabar then sends an UPDATE or an INSERT, and
' Borrar sends a DELETE, each through strDatos and Actualiza_datos, followed by Registra_seguridad
' and a reset by Proceso_cancelar. One SqlConnection field is set up, opened, closed and disposed
' around every statement.
Imports System.Data.SqlClient
Imports System.Math
Namespace TeldeLio
Public Class frmCnt_AltaSatCat

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Dim claExhibeLogo As New claseExhibeLogo
    '*******************************************************************************************************************
    'Declaraciones
    '*******************************************************************************************************************
    Dim cnnBDCnt As New SqlConnection
    Dim dapCat As New SqlDataAdapter
    Dim cmdCat As New SqlCommand
    ''' <summary>
    ''' Set by each Leer_Catalogo and closed in its Finally block; it can still hold the closed
    ''' reader from an earlier lookup.
    ''' </summary>
    Dim darCat As SqlDataReader
    Dim dasCat As New DataSet
    Dim strCat As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    ''' <summary>
    ''' Set only by Leer_Catalogo when a row is found. Proceso_grabar uses it to choose UPDATE
    ''' (True) or INSERT (False).
    ''' </summary>
    Dim bolExisteCat As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    ''' <summary>
    ''' Eleven slots, of which Msg_Error fills indexes 0 to 7. Only index 0 is read, in ValidaDesc.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI, intJ As Integer
    Dim strClaveIns As String = ""
    Dim decCan As Decimal = 0
    ''' <summary>
    ''' Holds the status read from column 2, but Proceso_grabar always recomputes it from the level
    ''' and the code length before saving.
    ''' </summary>
    Dim strSta As String

    Dim claRegSeg As New claseRegistraSeguridad

    '*******************************************************************************************************************
    'Exhibe imagen
    '*******************************************************************************************************************
    Private Sub frmCnt_AltaSatCat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '-------------------------------------
        'Inicia exhibicion del logo de la empresa
        '-------------------------------------

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        '-------------------------------------
        'Termina exhibicion del logo de la empresa
        '-------------------------------------

        'Inicia variables
        modClaveCat = ""
        strCat = ""
        ' Must run before any save, because ValidaDesc reads MsgErr(0).
        Msg_Error()
        Inicializar_camposTxt()
        ' Only the code box and the search stay usable until a code is loaded.
        ActivarInactivar_campos(False)
        txtCve.Focus()

    End Sub

    Private Sub frmCnt_AltaSatCat_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        'Limpia variables
        Inicializar_camposTxt()
        txtCve.Focus()

    End Sub


    '*******************************************************************************************************************
    'Procedimientos cuando se presiona un botón de la barra de herramientas
    '*******************************************************************************************************************
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Buttons are matched by their index in the toolbar collection, so reordering the toolbar
        ' changes which case runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2  'Consultar catálogo
                Try
                    Dim FRM As Form
                    FRM = New frmCnt_ConsultarCatSat
                    FRM.ShowDialog()
                    FRM.Dispose()
                    If modClaveCat = "" Then
                        txtCve.Focus()
                    Else
                        ' Setting the text raises TextChanged, which already loads the row when
                        ' the code fills MaxLength. The explicit call also covers shorter codes.
                        txtCve.Text = modClaveCat
                        Proceso_claveCat()
                        txtDesc.Focus()
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Case 8  'Grabar
                Try
                    ' Proceso_grabar reports its own errors, so exceptions are swallowed here.
                    Proceso_grabar()
                Catch ex As Exception

                End Try

            Case 10 'Cancelar
                Try
                    Proceso_cancelar()
                Catch ex As Exception

                End Try

            Case 12 'Borrar
                Respuesta = MessageBox.Show("Desea borrar la cuenta " & vbCr & txtCve.Text & "  " & txtDesc.Text & vbCr & "Confirmar...", _
                                            "Confirmar...", _
                                            MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button2)
                ' Respuesta is an Object holding the DialogResult, and Yes compares equal to
                ' MsgBoxResult.Yes.
                If Respuesta = MsgBoxResult.Yes Then
                    Try
                        Proceso_borrar()
                    Catch ex As Exception

                    End Try
                    txtCve.Enabled = True
                    ' Proceso_borrar already resets the form. This runs again even when the user
                    ' confirmed but the delete failed.
                    Proceso_cancelar()
                End If
                txtCve.Focus()

        End Select

    End Sub

    '*******************************************************************************************************************
    'Proceso cuando se ha llenado el campo cve
    '*******************************************************************************************************************
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged

        ' Reaching the box's MaxLength is what triggers the lookup. The code is then locked until
        ' Proceso_cancelar re-enables it.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Proceso_claveCat()
            txtCve.Enabled = False
            txtDesc.Focus()
        End If

    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Len is used as a Boolean here: any non-zero length pads the code with spaces to six
            ' characters. For example, "101" gets three trailing spaces, and if that length equals
            ' MaxLength, TextChanged loads the row.
            If Len(txtCve.Text) Then
                txtCve.Text = txtCve.Text & StrDup(6 - Len(txtCve.Text), " ")
            Else
                txtCve.Focus()
            End If
        End If

    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress

        ' Enter, Tab and Escape are swallowed here; KeyDown does the Enter handling. Of the other
        ' keys, only digits, control keys and "." get through.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Then
                'acepta
            Else
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp

        ' Up or Escape in the description abandons the edit without saving.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If

    End Sub

    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click

        'Abre forma de consulta de cuentas SAT
        Dim FRM As Form
        FRM = New frmCnt_ConsultarCatSat
        FRM.ShowDialog()
        FRM.Dispose()
        ' Same flow as toolbar button 2, but without an exception handler.
        If modClaveCat = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClaveCat
            Proceso_claveCat()
            txtDesc.Focus()
        End If

    End Sub

    '*******************************************************************************************************************
    'Inicializar variables
    '*******************************************************************************************************************
    Private Sub Inicializar_camposTxt()

        ' Clearing txtCve raises TextChanged with length 0, which does not trigger a lookup.
        txtCve.Text = ""
        txtDesc.Text = ""
        txtNiv.Text = ""
        ErrorProv.SetError(txtDesc, "")
        ErrorProv.SetError(txtNiv, "")

    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)

        txtDesc.Enabled = bolValor
        txtNiv.Enabled = bolValor
        ' Button 2 (the search) is never disabled here, so a code can be picked at any time.
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor  'Grabar
        tbaPrincipal.Buttons(10).Enabled = bolValor 'Cancelar
        tbaPrincipal.Buttons(12).Enabled = bolValor 'Borrar

    End Sub

    '*******************************************************************************************************************
    'Procesos generales
    '*******************************************************************************************************************
    Private Sub Proceso_claveCat()

        ' The fields are unlocked before the read, so an unknown code leaves blank, editable
        ' fields for a new row.
        ActivarInactivar_campos(True)
        Leer_Catalogo()
        txtDesc.Focus()

    End Sub

    Private Sub Leer_Catalogo()

        'Instrucciones para obtener la información
        Try

            'Inicializa el valor
            bolExisteCat = False

            'Busca si la clave se encuentra en la base de datos
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            'Hace un select a la base de datos
            strCat = "SELECT * FROM CntCatSat WHERE CntCatSat_Cve = " & PreparaStr(txtCve.Text)
            cmdCat = New SqlCommand(strCat, cnnBDCnt)
            dapCat.SelectCommand = New SqlCommand(strCat, cnnBDCnt)
            darCat = cmdCat.ExecuteReader()
            If darCat.HasRows = True Then
                ' The columns are read by position: 1 is the description, 2 the status and 3 the
                ' level. The INSERT in Proceso_grabar relies on the same column order. Each read
                ' has its own Try, so a NULL column (GetString throws on it) becomes an empty
                ' value.
                If darCat.Read() Then
                    Try
                        txtDesc.Text = darCat.GetString(1).Trim
                    Catch ex As Exception : txtDesc.Text = ""
                    End Try
                    Try
                        txtNiv.Text = darCat.GetString(3).Trim
                    Catch ex As Exception : txtNiv.Text = ""
                    End Try
                    Try
                        strSta = darCat.GetString(2).Trim
                    Catch ex As Exception : strSta = ""
                    End Try
                    bolExisteCat = True     'Si hay información
                End If
            End If

        Catch ex As Exception
            ' After a failed read, bolExisteCat stays False, so a later Grabar will try an INSERT.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCat.Dispose()
            dapCat.Dispose()
            ' The reader is Nothing only if no lookup has ever reached ExecuteReader.
            If Not darCat Is Nothing Then darCat.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    Private Sub Proceso_grabar()

        ' Returning here keeps the typed data on screen. Every other path ends in
        ' Proceso_cancelar, which clears the form.
        If ValidaDesc() = False Then
            txtDesc.Focus()
            Exit Sub
        End If

        'Actualiza status:
        Select Case txtNiv.Text.Trim
            Case "1" : strSta = "2"             'Total
            Case "2" : strSta = "3"             'Detalle
            Case ""
                ' The padding spaces are trimmed, so this is the length of the code itself, not
                ' of the text as shown.
                Select Case Len(txtCve.Text.Trim)
                    Case 3 : strSta = "0"       'Grupo
                    Case 6 : strSta = "1"       'Afectable
                End Select
        End Select

        Try
            If bolExisteCat Then
                strCat = "UPDATE CntCatSat " & _
                "SET CntCatSat_Des = " & PreparaStr(txtDesc.Text) & _
                " ,CntCatSat_Sta = " & PreparaStr(strSta) & _
                " ,CntCatSat_Niv = " & PreparaStr(txtNiv.Text) & _
                " WHERE CntCatSat_Cve = " & PreparaStr(txtCve.Text)
                ' The adapter command is only stored; the statement actually runs from strDatos
                ' inside Actualiza_datos.
                dapCat.UpdateCommand = New SqlCommand(strCat, cnnBDCnt)
                strDatos = strCat
                Actualiza_datos()

                'Actualiza seguridad
                strTipo = "M"
                ' strTipo and strActividad are set before Registra_seguridad runs. Actualiza_datos
                ' passes its errors on, so this log entry is written only when the UPDATE
                ' succeeded.
                strActividad = "Modificación: Catálogo Sat, " & txtCve.Text & ", " & _
                                txtDesc.Text.Trim
                Registra_seguridad()

                Beep()
            Else

                bolExisteCat = True

                ' No column list is given, so the value order must match the table: code,
                ' description, status, level. A blank level is stored as NULL.
                strCat = "INSERT INTO CntCatSat VALUES (" & _
                PreparaStr(txtCve.Text) & "," & _
                PreparaStr(txtDesc.Text) & "," & _
                PreparaStr(strSta) & "," & _
                PreparaStr(txtNiv.Text) & ")"
                dapCat.InsertCommand = New SqlCommand(strCat, cnnBDCnt)
                strDatos = strCat
                Actualiza_datos()

                'Actualiza seguridad
                strTipo = "A"
                strActividad = "Alta: Catálogo Sat, " & txtCve.Text & ", " & _
                                txtDesc.Text.Trim
                Registra_seguridad()
                Beep()

            End If
        Catch ex As Exception
            ' An error from Actualiza_datos lands here, skipping Registra_seguridad and Beep.
            ' Proceso_cancelar still clears the form afterwards.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapCat.Dispose()
        End Try

        Proceso_cancelar()

    End Sub

    Private Sub Proceso_cancelar()

        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()

    End Sub

    Private Sub Proceso_borrar()

        Try
            ' The row affected is the one matched by the trimmed, quoted code.
            strCat = "DELETE CntCatSat WHERE CntCatSat_Cve = " & PreparaStr(txtCve.Text)
            dapCat.DeleteCommand = New SqlCommand(strCat, cnnBDCnt)
            strDatos = strCat
            Actualiza_datos()

            'Actualiza seguridad
            strTipo = "B"
            strActividad = "Baja: Catálogo Sat, " & txtCve.Text & ", " & _
                            txtDesc.Text.Trim
            Registra_seguridad()
            Beep()

            ' Reached only if Actualiza_datos and Registra_seguridad raised no error.
            MessageBox.Show("Cuenta borrada...", "Autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCat.Dispose()
        End Try

        Proceso_cancelar()

    End Sub

    ''' <summary>
    ''' Runs whatever SQL text strDatos holds, and rethrows any failure so the caller skips its
    ''' logging. The count of affected rows is ignored, so a DELETE that matches nothing still
    ''' counts as success. The connection string is reassigned on each call because the shared
    ''' connection is disposed at the end of every use.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    Private Sub Msg_Error()

        ' Indexes 0 to 7 are filled; ValidaDesc reads only index 0.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"

    End Sub


    '*******************************************************************************************************************
    'Validaciones
    '*******************************************************************************************************************
    Private Function ValidaDesc() As Boolean

        'Valida la descrición
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDesc, "")
        End If

        'Valida nivel
        If txtNiv.Text.Trim <> "" And txtNiv.Text.Trim <> "1" And txtNiv.Text.Trim <> "2" Then
            Beep()
            ErrorProv.SetError(txtNiv, "Nivel inválido. Sólo se permite: espacio, 1 o 2")
            Return False
        Else
            ErrorProv.SetError(txtNiv, "")
        End If
        ' The padding is trimmed before counting: "101   " counts as 3, while "1010" counts as 4
        ' and fails.
        Select Case Len(txtCve.Text.Trim)
            Case 3, 6 : ErrorProv.SetError(txtCve, "")
            Case Else
                Beep()
                ErrorProv.SetError(txtCve, "Clave inválida.  Debe ser de 3 o 6.")
                Return False
        End Select

        Return True     'Significa que es válido

    End Function


    ''' <summary>
    ''' Turns a text into a SQL literal. A value that is empty or all spaces becomes the bare word
    ''' NULL. Otherwise single quotes are doubled and the trimmed value is wrapped in quotes; for
    ''' example, "O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        'Función que agrega apóstrofes a los campos alfanuméricos

        'Si el campo es vacío, entonces regresa null
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If

        'Manda a reemplazar el apóstrofe por doble apóstrofe y regresa cadena
        'Cuando hay apóstrofe en el nombre
        strValor = Replace(strValor, "'", "''")

        'Quita los espacios al principio y final de la cadena
        PreparaStr = "'" & strValor.Trim & "'"

    End Function

    Private Sub Exhibe_mensaje()

        ' intMensaje chooses the message: 1 asks yes or no and stores the answer in Respuesta, 2
        ' shows a warning, and any other value shows nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", _
                                            "Aviso!", _
                                            MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", _
                                "Opción no permitida!", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
        End Select

    End Sub

End Class
End Namespace
