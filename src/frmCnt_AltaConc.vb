' Maintains a catalogue of concepts in table CntCon, each a numeric key with a description,
' through a Windows form. The operator types a key or picks one from a lookup dialog. Once the key
' reaches the key box's maximum length, the record is read and the description box and action
' buttons are enabled. Whether a row was found decides whether saving inserts or updates. Save and
' delete build SQL text and run it through one shared execution routine that flags failure in
' bolError; an audit entry is recorded only on success, and every path ends by clearing the boxes
' and returning focus to the key box.
Imports System.Data.SqlClient
Imports System.Data

Namespace TeldeLio
Public Class frmCnt_AltaConc
    Inherits System.Windows.Forms.Form
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDCnt As New System.Data.SqlClient.SqlConnection
    Private cnnBDCntTrans As New System.Data.SqlClient.SqlConnection
    Private dapConPol As New System.Data.SqlClient.SqlDataAdapter
    Private cmdConPol As New System.Data.SqlClient.SqlCommand
    Private darConPol As System.Data.SqlClient.SqlDataReader
    Private dasConPol As New DataSet
    Private strConPol As String
    ''' <summary>
    ''' SQL text handed to Actualiza_datos, the one place where save and delete statements are
    ''' executed.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' True when Leer_ConPol found a row for the current key; Proceso_grabar uses it to choose
    ''' UPDATE over INSERT.
    ''' </summary>
    Private bolExisteConPol As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Holds the button chosen in Exhibe_mensaje's confirmation; Proceso_borrar compares it with
    ''' MsgBoxResult.Yes.
    ''' </summary>
    Private Respuesta
    ''' <summary>
    ''' Set by Actualiza_datos: True when the last statement threw, so callers skip the audit entry.
    ''' </summary>
    Private bolError As Boolean
    Private strTemporal As String
    ''' <summary>
    ''' Messages for the error provider, filled by Msg_Error at load; ValidaDesc shows entry 0.
    ''' </summary>
    Private MsgErr(10) As String
    Private intI As Integer
    Private intJ As Integer
    Private claRegSeg As New claseRegistraSeguridad
#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

    Private Sub frmCnt_AltaConc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Clears the key shared with the lookup dialog, so the key box is only filled from a pick
        ' made while this form is open.
        modClaveConc = ""
        strConPol = ""
        'Los controles se inicalizan y configuran.
        Msg_Error()
        Inicializar_camposTxt()
        ' Only the key box stays usable until a full key is entered.
        ActivarInactivar_campos(False)
        txtCon.Focus()
    End Sub
    Private Sub frmCnt_AltaConc_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Los controles se inicalizan.
        Inicializar_camposTxt()
        txtCon.Focus()
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Cases use the button's position in the toolbar, which must stay in step with the
        ' positions toggled in ActivarInactivar_campos.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2  'Consulta
                Try
                    Dim frmCnt_ConsultaConc2 As New frmCnt_ConsultaConc
                    frmCnt_ConsultaConc2.ShowDialog()
                    frmCnt_ConsultaConc2.Dispose()
                    ' An empty shared key after the dialog closes means nothing was picked;
                    ' otherwise assigning it to txtCon raises TextChanged, which loads the record
                    ' when the key is full length.
                    If modClaveConc = "" Then
                        txtCon.Focus()
                    Else
                        txtCon.Text = modClaveConc
                        txtDesc.Focus()
                    End If
                Catch Excep As Exception
                End Try
            Case 8  'Grabar
                Try
                    Proceso_grabar()
                Catch Excep As Exception
                End Try
            Case 10 'Cancelar
                Try
                    Proceso_cancelar()
                Catch Excep As Exception
                End Try
            Case 12 'Borrar
                Proceso_borrar()
        End Select
    End Sub
    Private Sub txtCon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCon.TextChanged
        ' The lookup fires only once the key reaches MaxLength. The key box is then locked so the
        ' loaded record cannot be switched mid-edit; cancel, save and delete unlock it.
        If Len(txtCon.Text) = txtCon.MaxLength Then
            Proceso_claveConPol()
            txtCon.Enabled = False
            txtDesc.Focus()
        End If
    End Sub
    Private Sub txtCon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCon.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCon.Text) = 0 Then
                txtCon.Focus()
            Else
                ' Left-pads a short key with zeros to three characters, e.g. "7" becomes "007".
                ' The change raises TextChanged, which loads the record when three equals
                ' MaxLength.
                txtCon.Text = StrDup(3 - Len(txtCon.Text), "0") & txtCon.Text
            End If
        End If
    End Sub
    Private Sub txtCon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCon.KeyPress
        ' Only digits and control characters reach the box; anything else is discarded by marking
        ' the key handled.
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            'Eliminar sonido de la tecla <Enter><Tab> y <Esc>
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Up arrow or Escape in the description abandons the edit without saving.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
            txtCon.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Context-menu route to the same lookup dialog as toolbar button 2, with the same handling of
    ''' the returned key.
    ''' </summary>
    Private Sub cmnuCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCon.Click
        Dim frmCnt_ConsultaConc As New frmCnt_ConsultaConc
        frmCnt_ConsultaConc.ShowDialog()
        frmCnt_ConsultaConc.Dispose()
        If modClaveConc = "" Then
            txtCon.Focus()
        Else
            txtCon.Text = modClaveConc
            txtDesc.Focus()
        End If
    End Sub
    Private Sub Inicializar_camposTxt()
        txtCon.Text = ""
        txtDesc.Text = ""
        ' Clearing the error text also removes the icon left by a failed ValidaDesc.
        ErrorProv.SetError(txtDesc, "")
    End Sub
    ''' <summary>
    ''' Enables or disables the description box and toolbar buttons 4, 8, 10 and 12 together, so
    ''' save and delete are only reachable while a key is loaded.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
    End Sub
    Private Sub Proceso_claveConPol()
        ' Actions are enabled before reading, so a new key with no row can still be described and
        ' saved as an insert.
        ActivarInactivar_campos(True)
        Leer_ConPol()
        txtDesc.Focus()
    End Sub
    Private Sub Leer_ConPol()
        Try
            bolExisteConPol = False
            ' The connection string is assigned before every Open because the same connection
            ' object is closed and disposed at the end of each use.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt ' cadena de conexión

            cnnBDCnt.Open()
            ' The key goes through PreparaStr, which quotes it and doubles embedded apostrophes.
            strConPol = "SELECT * FROM CntCon " & _
                        "WHERE CntCon_Clave = " & PreparaStr(txtCon.Text)

            cmdConPol = New Data.SqlClient.SqlCommand(strConPol, cnnBDCnt)

            dapConPol.SelectCommand = New Data.SqlClient.SqlCommand(strConPol, cnnBDCnt)
            darConPol = cmdConPol.ExecuteReader

            If darConPol.HasRows Then
                ' Only the first matching row is read, and column 1 is taken as the description.
                ' With no row, the description stays blank and bolExisteConPol stays False.
                If darConPol.Read() Then
                    txtDesc.Text = darConPol.GetString(1).Trim
                    bolExisteConPol = True
                End If
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString)
            'Finally se ejecuta haya o no excepción, cerrándose los objetos que se estén utilizando.
        Finally
            cmdConPol.Dispose()
            dapConPol.Dispose()
            ' The reader may be Nothing if Open or ExecuteReader threw, hence the check.
            If darConPol IsNot Nothing Then darConPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Proceso_grabar()
        ' Nothing is written and the form keeps its state when the description fails validation.
        If Not ValidaDesc() Then
            txtDesc.Focus()
            Exit Sub
        End If
        Try
            ' An existing code is updated and a new one inserted. Either way, when the statement
            ' goes through, an audit record is written with a type letter: M for modification, A
            ' for alta, B for baja.
            If bolExisteConPol Then
                strConPol = "UPDATE CntCon SET " & _
                            "CntCon_Nombre = " & PreparaStr(txtDesc.Text.Trim) & _
                            " WHERE CntCon_Clave = " & PreparaStr(txtCon.Text)
                dapConPol.UpdateCommand = New Data.SqlClient.SqlCommand(strConPol, cnnBDCnt)
                strDatos = strConPol
                Actualiza_datos()
                ' Exit Try on failure skips the audit and beep but still reaches Finally and the
                ' reset below.
                If bolError Then Exit Try
                strTipo = "M"
                strActividad = "Modificación: Concepto, " & txtCon.Text & ", " & txtDesc.Text()
                Registra_seguridad()
                Beep()
            Else
                ' The flag is set before the insert runs; the form is reset afterwards, and the
                ' next key entry rereads it.
                bolExisteConPol = True
                strConPol = "INSERT INTO CntCon VALUES (" & PreparaStr(txtCon.Text) & "," & PreparaStr(txtDesc.Text.Trim) & ")"
                dapConPol.InsertCommand = New Data.SqlClient.SqlCommand(strConPol, cnnBDCnt)
                strDatos = strConPol
                Actualiza_datos()
                If bolError Then Exit Try
                strTipo = "A"
                strActividad = "Alta: Concepto, " & txtCon.Text & ", " & txtDesc.Text()
                Registra_seguridad()
                Beep()
            End If
        Catch Excep As System.Exception
            ' Controla excepciones generadas por la acción de agregar nuevas filas.
            MessageBox.Show(Excep.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapConPol.Dispose()
        End Try
        'Los controles se inicalizan y configuran.
        Inicializar_camposTxt()
        ' Whether or not the save succeeded, the form returns to the empty key-entry state.
        ActivarInactivar_campos(False)
        txtCon.Enabled = True
        txtCon.Focus()
    End Sub
    Private Sub Proceso_cancelar()
        'Los controles se inicalizan y configuran.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCon.Enabled = True
        txtCon.Focus()
    End Sub
    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        ' Only a Yes answer deletes; declining still clears the form below.
        If Respuesta = MsgBoxResult.Yes Then
            Try
                strConPol = "DELETE CntCon" & _
                            " WHERE CntCon_Clave = " & PreparaStr(txtCon.Text)
                dapConPol.DeleteCommand = New Data.SqlClient.SqlCommand(strConPol, cnnBDCnt)
                strDatos = strConPol
                Actualiza_datos()
                If bolError Then Exit Try
                strTipo = "B"
                strActividad = "Baja: Concepto, " & txtCon.Text & ", " & txtDesc.Text()
                Registra_seguridad()
                Beep()
            Catch Excep As Exception
                MessageBox.Show(Excep.Message.ToString)
            Finally
                dapConPol.Dispose()
            End Try
        End If
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCon.Enabled = True
        txtCon.Focus()
    End Sub
    Private Sub Actualiza_datos()
        Try
            ' Reset at the start so a failure from an earlier call is not reported again.
            bolError = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New Data.SqlClient.SqlCommand(strDatos, cnnBDCnt)
            ' A statement that affects zero rows does not throw, so bolError stays False in that
            ' case.
            cmdDatos.ExecuteNonQuery()
        Catch Excep As System.Exception
            ' Controla excepciones generadas por la acción de agregar nuevas filas.
            MessageBox.Show(Excep.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolError = True
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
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
    Private Function ValidaDesc() As Boolean
        ' Rejects an empty description or one starting with a space, e.g. " Renta". Trailing
        ' spaces pass because the save trims them.
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else : ErrorProv.SetError(txtDesc, "")
        End If
        Return True
    End Function
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or all-space input becomes the unquoted SQL literal NULL. Otherwise apostrophes
        ' are doubled and the result is trimmed and quoted, e.g. " O'Hara " becomes 'O''Hara'.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else  'Se reemplaza la comilla sencilla por doble comilla sencilla
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub Exhibe_mensaje()
        ' intMensaje selects the message; only case 1 stores the answer in Respuesta.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub
End Class
End Namespace
