' Edits the name and PLU of rows in the CntVta sales-interface concept table, keyed by a two-digit
' number. Typing a full-length number in txtNum, or picking one from the lookup dialog, decides by
' range which fields may change. Leer_ConIntVta then loads the row into txtDesc and txtPlu. Saving
' runs a parameterized UPDATE through Actualiza_datos, sets up an audit entry and resets the form
' to number entry; cancel, or Up/Escape in txtPlu, resets without saving. The database calls share
' one SqlConnection field that each method opens, closes and disposes itself.
Imports System.Data.SqlClient

Namespace TeldeLio
Public Class frmCnt_DefPluVta
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Shared by Leer_ConIntVta and Actualiza_datos; each sets its connection string, opens it,
    ''' then closes and disposes it in Finally, so their calls must not overlap.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntTrans As New SqlConnection
    Dim dapConIntVta As New SqlDataAdapter
    Dim cmdConIntVta As New SqlCommand
    Dim darConIntVta As SqlDataReader
    Dim dasConIntVta As New DataSet
    Dim strConIntVta As String
    Dim dapCdx As New SqlDataAdapter
    Dim darCdx As SqlDataReader
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim bolExisteConIntVta As Boolean
    Dim bolExisteCdx As Boolean
    Dim intMensaje As Integer
    Dim Respuesta
    Dim bolError As Boolean
    ''' <summary>
    ''' Set in txtNum_TextChanged when the typed number falls in an editable range; only then is the
    ''' row loaded and the number locked.
    ''' </summary>
    Dim bolAlta As Boolean

    Dim strTemporal As String
    ''' <summary>
    ''' Eleven slots, of which Msg_Error fills indexes 0 to 7.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI, intJ As Integer
    Dim claRegSeg As New claseRegistraSeguridad

    Private Sub frmCnt_DefPluVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Resets the module-level key and the form's query text before the fields are prepared.
        modClaveCnt = ""
        strConIntVta = ""

        Msg_Error()
        Inicializar_camposTxt()
        ' The form starts with the description and the save and cancel buttons disabled until an
        ' accepted number is entered.
        ActivarInactivar_campos(False)
        txtNum.Focus()
    End Sub

    Private Sub frmCnt_DefPluVta_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        txtNum.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Actions are chosen by button position in the toolbar, so reordering buttons changes
        ' which action runs; positions 4, 8 and 10 are also toggled by ActivarInactivar_campos.
        Select Case Me.tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2     'CONSULTAR CONCEPTOS.
                Try
                    Dim FrmCntConTipos As New frmCnt_ConsultarConcPolVta
                    FrmCntConTipos.ShowDialog()
                    FrmCntConTipos.Dispose()

                    ' An empty modClaveConc after the dialog closes leaves the form as it was,
                    ' with focus on the number.
                    If modClaveConc = "" Then
                        Me.txtNum.Focus()
                    Else
                        ' Writing the key into txtNum raises txtNum_TextChanged, which applies the
                        ' range check and loads the row.
                        Me.txtNum.Text = modClaveConc
                        Me.txtDesc.Focus()
                    End If
                Catch excError As Exception
                    MessageBox.Show(excError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 8     'GRABAR.
                Try
                    ' Errors that escape Proceso_grabar are swallowed here with no message.
                    Proceso_grabar()
                Catch excError As Exception
                End Try
            Case 10    'CANCELAR.
                Try
                    Proceso_cancelar()
                Catch excError As Exception
                End Try
            Case 16    'AYUDA.
                Dim FrmCntDocConPolVta As New frmCnt_DocConPolVta
                FrmCntDocConPolVta.ShowDialog()
                FrmCntDocConPolVta.Dispose()
            Case Else
        End Select

    End Sub

    Private Sub txtNum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNum.TextChanged
        Dim dblNum As Double

        ' Checks run only once the number is full length, so partial input never queries the
        ' database.
        If Len(txtNum.Text) = txtNum.MaxLength Then
            bolAlta = False

            dblNum = Val(txtNum.Text)
            ' Example: 40 is in 36 to 55, so both PLU and description open; 5 opens only the
            ' description; 20 opens neither and the record is refused.
            If (dblNum >= 36 And dblNum <= 55) Then
                txtPlu.Enabled = True
                bolAlta = True
            Else
                txtPlu.Enabled = False
            End If

            dblNum = Val(txtNum.Text)
            If (dblNum >= 1 And dblNum <= 8) Or (dblNum >= 36 And dblNum <= 55) Then
                txtDesc.Enabled = True
                bolAlta = True
            Else
                txtDesc.Enabled = False
            End If

            If bolAlta Then
                Proceso_claveConIntVta()
                ' Normalizes the number to two digits after the row has already been read with the
                ' typed text.
                txtNum.Text = Format(CInt(txtNum.Text), "00")
                txtNum.Enabled = False
                txtPlu.Focus()
            Else
                MessageBox.Show("No se permite modificar este registro", "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub txtNum_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNum.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then   'SI PRESIONÓ ENTER (13) Ó BAJO (40).
            If txtNum.Text.Trim <> "" Then
                ' Enter or Down pads a short entry such as 7 to 07; if MaxLength is 2, this
                ' reaches full length and triggers the lookup in txtNum_TextChanged.
                txtNum.Text = Format(CInt(txtNum.Text), "00")
            End If
        End If
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        If Len(txtPlu.Text) = txtPlu.MaxLength Then
            txtDesc.Focus()
        End If
    End Sub

    Private Sub txtNum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNum.KeyPress
        'UTILIZANDO LA TECLA INTRO, TAB Ó ESCAPE.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            ' Marking Enter, Tab and Escape as handled keeps them out of the box; navigation is
            ' done in the KeyDown and KeyUp handlers instead.
            e.Handled = True
            'UTILIZANDO BACKSPACE.
        ElseIf Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            ' Any other non-digit is dropped, while control characters such as Backspace still
            ' reach the box.
            e.Handled = True
        End If
    End Sub

    Private Sub txtPlu_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPlu.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then   'SI PRESIONÓ (38) ARRIBA, ESCAPE.
            ' Up or Escape abandons the current record without saving and returns to number entry.
            Inicializar_camposTxt()
            ActivarInactivar_campos(False)
            txtNum.Enabled = True
            txtNum.Focus()
        End If
    End Sub

    Private Sub txtPlu_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPlu.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then   'SI PRESIONÓ ENTER (13) Ó BAJO (40).
            txtDesc.Focus()
        End If
    End Sub

    Private Sub txtPlu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlu.KeyPress
        'UTILIZANDO LA TECLA INTRO, TAB Ó ESCAPE.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            'UTILIZANDO BACKSPACE.
        ElseIf Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then   'SI PRESIONÓ (38) ARRIBA, ESCAPE.
            txtPlu.Focus()
        End If
    End Sub

    Private Sub mncConIntVta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mncConIntVta.Click
        Dim FrmCntConTipos As New frmCnt_ConsultarConcPolVta
        FrmCntConTipos.ShowDialog()
        FrmCntConTipos.Dispose()

        ' Same flow as toolbar button 2: a non-empty key is written into txtNum, which starts the
        ' lookup.
        If modClaveConc = "" Then
            Me.txtNum.Focus()
        Else
            Me.txtNum.Text = modClaveConc
            Me.txtDesc.Focus()
        End If
    End Sub

    Private Sub Inicializar_camposTxt()
        txtNum.Text = ""

        txtPlu.Text = ""
        txtDesc.Text = ""

    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor

        ' Positions 8 (save) and 10 (cancel), together with 4, are only usable while a record is
        ' loaded.
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor

    End Sub

    Private Sub Proceso_claveConIntVta()
        ActivarInactivar_campos(True)
        Leer_ConIntVta()
        txtDesc.Focus()
    End Sub

    Private Sub Leer_ConIntVta()
        Dim excError As Exception
        Dim dblNum As Double

        Try
            bolExisteConIntVta = False
            ' The connection string is set again because the shared connection was closed and
            ' disposed at the end of its previous use.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strConIntVta = "SELECT * FROM CntVta WHERE CntVta_Num = @Num"
            cmdConIntVta = New SqlCommand(strConIntVta, cnnBDCnt)
            ' A blank number is sent as DBNull, which under the default ANSI_NULLS setting matches
            ' no row, so nothing is loaded.
            cmdConIntVta.Parameters.AddWithValue("@Num", ValorParam(txtNum.Text))
            dapConIntVta.SelectCommand = New SqlCommand(strConIntVta, cnnBDCnt)

            darConIntVta = cmdConIntVta.ExecuteReader()
            If darConIntVta.HasRows Then
                ' Only the first matching row is used; by position in SELECT *, column 1 is the
                ' name and column 2 the PLU.
                If darConIntVta.Read Then
                    Try
                        ' GetString throws on a NULL or non-string column; the catch turns that
                        ' into an empty box.
                        txtDesc.Text = darConIntVta.GetString(1)
                    Catch excError
                        txtDesc.Text = ""
                    End Try
                    Try
                        txtPlu.Text = darConIntVta.GetString(2)
                    Catch excError
                        txtPlu.Text = ""
                    End Try

                    ' bolExisteConIntVta records that a row was found and read.
                    bolExisteConIntVta = True
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
        Finally
            cmdConIntVta.Dispose()
            dapConIntVta.Dispose()
            If darConIntVta IsNot Nothing Then
                darConIntVta.Close()
            End If
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

        dblNum = Val(txtNum.Text)
        If (dblNum >= 36 And dblNum <= 55) Then
            txtPlu.Enabled = True
        Else
            txtPlu.Enabled = False
        End If

        dblNum = Val(txtNum.Text)
        ' The description stays editable for 1 to 8, 10 to 14 and 36 to 55; for example, 12
        ' enables it and 30 disables it.
        If (dblNum >= 1 And dblNum <= 8) Or (dblNum >= 10 And dblNum <= 14) Or (dblNum >= 36 And dblNum <= 55) Then
            txtDesc.Enabled = True
        Else
            txtDesc.Enabled = False
        End If
    End Sub

    Private Sub Proceso_grabar()
        Dim excError As Exception

        ' ValidaDesc as written returns True, so execution always continues to the update.
        If ValidaDesc() = False Then
            txtDesc.Focus()
            Exit Sub
        End If

        Try
            strConIntVta = "UPDATE CntVta SET " & _
                      "CntVta_Nom = @Nom" & _
                      " ,CntVta_Plu = @Plu" & _
                      " WHERE CntVta_Num = @Num"
            dapConIntVta.UpdateCommand = New SqlCommand(strConIntVta, cnnBDCnt)
            ' Actualiza_datos runs whatever SQL is in strDatos and binds @Nom, @Plu and @Num from
            ' the text boxes, so the UPDATE must use exactly those names.
            strDatos = strConIntVta
            ' Actualiza_datos shows its own errors and sets bolError, so the audit entry and Beep
            ' below are skipped when the update fails.
            Actualiza_datos()
            If bolError Then
                Exit Sub
            End If

            ' strTipo and strActividad are set before Registra_seguridad, which takes no
            ' arguments; the activity text joins the number, PLU and description.
            strTipo = "M"
            strActividad = "Modificación: Concepto de interfase de venta, " & txtNum.Text & ", " & txtPlu.Text & ", " & txtDesc.Text    'DESCRIPCIÓN DE LA MODIFICACIÓN.
            Registra_seguridad()

            Beep()
        Catch excError
            MessageBox.Show(excError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapConIntVta.Dispose()
        End Try

        ' The form returns to number entry unless the update failed.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtNum.Enabled = True
        txtNum.Focus()
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtNum.Enabled = True
        txtNum.Focus()
    End Sub

    Private Sub Actualiza_datos()
        Dim excError As Exception

        ' Reset first so that a failure from an earlier save does not linger into this one.
        bolError = False

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            ' Blank boxes become DBNull through ValorParam, so an empty description or PLU is
            ' stored as NULL rather than as an empty string.
            cmdDatos.Parameters.AddWithValue("@Nom", ValorParam(txtDesc.Text))
            cmdDatos.Parameters.AddWithValue("@Plu", ValorParam(txtPlu.Text))
            cmdDatos.Parameters.AddWithValue("@Num", ValorParam(txtNum.Text))
            cmdDatos.ExecuteNonQuery()
        Catch excError
            bolError = True
            MessageBox.Show(excError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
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
        Return True
    End Function

    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            ' Builds a quoted SQL literal: a blank value gives the bare word NULL, and O'Brien
            ' becomes 'O''Brien', with quotes doubled and outer spaces trimmed.
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            ' Example: "  40 " is sent as 40, and a value of only spaces is sent as DBNull.
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    Private Sub Exhibe_mensaje()
        ' Case 1 leaves the Yes/No answer in Respuesta for the caller; any value other than 1 or 2
        ' shows nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

End Class
End Namespace
