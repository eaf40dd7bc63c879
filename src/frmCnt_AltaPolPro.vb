Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient

Namespace TeldeLio
''' <summary>
''' Screen to add, edit and delete template entries in CntProCat, keyed by a three-digit code, with
''' a two-character type looked up in CntTipPol.
''' </summary>
Public Class frmCnt_AltaPolPro

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    '---Declaración de objetos
    Dim claExhibeLogo As New claseExhibeLogo '---Manda traer la imagen del logotipo
    Dim cnnBDCnt As New SqlConnection '---Conexión a la base de datos contab
    Dim cnnBDCntTrans As New SqlConnection '---Conexión a la base de datos contab
    Dim cnnBDCntCdx As New SqlConnection '---Conexión a la base de datos contab
    ''' <summary>
    ''' Leer_TipPol runs while Leer_Pol still holds an open reader on cnnBDCnt, so type lookups need
    ''' this separate connection. A SqlConnection without MARS allows only one open reader.
    ''' </summary>
    Dim cnnBDCntTip As New SqlConnection '---Conexión a la base de datos contab

    '---Declaración de objetos para la tabla de pólizas prototipo
    Dim dapPol As New SqlDataAdapter
    Dim cmdPol As New SqlCommand
    Dim darPol As SqlDataReader
    Dim dasPol As New DataSet
    Dim strPol As String

    '---Declaración de objetos para la tabla de tipos de póliza
    Dim dapTipPol As New SqlDataAdapter
    Dim cmdTipPol As New SqlCommand
    Dim darTipPol As SqlDataReader
    Dim dasTipPol As New DataSet
    Dim strTipPol As String

    '---Declaración de objetos para la tabla de reportes personalizados
    Dim dapCdx As New SqlDataAdapter
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim dasCdx As New DataSet
    Dim strCdx As String

    '---Declaración de objetos generales
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    '---Declaración de variables generales
    Dim bolExistePol As Boolean
    Dim bolExisteTipPol As Boolean

    '---Declaración de variables para mensajes
    Dim intMensaje As Integer
    Dim Respuesta As Object
    '---Declaración de variables auxiliares de rutinas
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim MsgErr(10) As String
    Dim intI, intJ As Integer

    Dim claRegSeg As New claseRegistraSeguridad

    '******************************************************************************
    '---Rutinas de los controles del formulario
    '******************************************************************************
    Private Sub frmCnt_AltaPolPro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call claExhibeLogo.clase_ExhibeLogo() '---Manda traer el logotipo
        PicLogo.Image = claExhibeLogo.clase_imgLogo '---Carga el logotipo

        modClaveCnt = "" '---Inicializamos las variables públicas
        strPol = ""
        ' MsgErr must be filled before any validator reads MsgErr(0).
        Call Msg_Error() '---Se carga los mensajes de validación
        '---Inicializamos los controles
        Call Inicializar_camposTxt() '---Inicializamos los campos del formulario
        ' Description and toolbar actions stay disabled until a code is entered and looked up.
        Call ActivarInactivar_campos(False)
        txtPol.Focus()
    End Sub

    Private Sub frmCnt_AltaPolPro_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        '---Inicializamos los campos del formulario
        Call Inicializar_camposTxt()
        txtPol.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Indices are positions in the tbaPrincipal AddRange list, separators included: 2
        ' ConsultarRep, 8 Grabar, 10 Cancelar, 12 Borrar. Reordering buttons in the designer
        ' changes them here and in ActivarInactivar_campos.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 '---Consultar
                Try
                    Dim frmConsulta As New frmCnt_ConsultaPolPro
                    frmConsulta.ShowDialog()
                    frmConsulta.Dispose()

                    ' modPolPro is set by the query dialog, and empty means nothing was picked. A
                    ' three-character code fires txtPol_TextChanged and loads the record.
                    If modPolPro = "" Then
                        txtPol.Focus()
                    Else
                        txtPol.Text = modPolPro
                        txtDesc.Focus()
                    End If
                Catch exc As Exception
                    Exit Sub
                End Try

            Case 8 '---Grabar
                Try
                    Call Proceso_grabar()
                Catch exc As Exception
                    Exit Sub
                End Try

            Case 10 '---Cancelar
                Try
                    Call Proceso_cancelar()
                Catch exc As Exception
                    Exit Sub
                End Try

            Case 12 '---Borrar
                Call Proceso_borrar()
        End Select
    End Sub

    Private Sub txtPol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPol.TextChanged
        ' Reaching three characters triggers the lookup and locks the code box. This happens by
        ' typing, by the zero padding or by the query dialog. Only save, cancel, delete or
        ' Up/Escape in the type box unlock it.
        If Len(txtPol.Text) = txtPol.MaxLength Then
            Call Proceso_clavePol()
            txtPol.Enabled = False
            txtTipPol.Focus()
        End If
    End Sub

    Private Sub txtPol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPol.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPol.Text) <> txtPol.MaxLength Then
                ' Left-pads with zeros to three digits, e.g. "7" becomes "007". The new text fires
                ' TextChanged and the lookup.
                txtPol.Text = StrDup(3 - Len(txtPol.Text.Trim), "0") & txtPol.Text.Trim
            End If
        End If
    End Sub

    Private Sub txtPol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPol.KeyPress
        ' Enter, Tab and Escape are swallowed so the box does not beep. Digits and control keys
        ' pass, and anything else is rejected.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(Keys.Escape) Then '---Que haga caso al Enter o Tab
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTipPol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipPol.TextChanged
        If Len(txtTipPol.Text) = txtTipPol.MaxLength Then
            ' Two spaces fill MaxLength but are not a type code, so they are rejected and cleared.
            If txtTipPol.Text = "  " Then
                Beep()
                ErrorProv.SetError(txtTipPol, MsgErr(0))
                txtTipPol.Text = ""
                txtTipPol.Focus()
            Else
                ErrorProv.SetError(txtTipPol, "")
                Call Proceso_TipPol()
                txtDesc.Focus()
            End If
        End If
    End Sub

    Private Sub txtTipPol_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipPol.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Up or Escape discards the current entry and returns to the code box.
            Inicializar_camposTxt()
            ActivarInactivar_campos(False)
            txtPol.Enabled = True
            txtPol.Focus()
        End If
    End Sub

    Private Sub txtTipPol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipPol.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtTipPol.Text) <> txtPol.MaxLength Then
                ' Left-pads to two digits, e.g. "5" becomes "05". That reaches MaxLength and fires
                ' the type lookup.
                txtTipPol.Text = StrDup(2 - Len(txtTipPol.Text.Trim), "0") & txtTipPol.Text.Trim
            End If
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Inicializar_camposTxt()
            ActivarInactivar_campos(False)
            txtPol.Enabled = True
            txtPol.Focus()
        End If
    End Sub

    Private Sub cmnuConPolPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConPolPro.Click
        Dim frmConsulta As New frmCnt_ConsultaPolPro
        frmConsulta.ShowDialog()
        frmConsulta.Dispose()

        ' Same rule as the toolbar query: an empty modPolPro means no selection.
        If modPolPro = "" Then
            txtPol.Focus()
        Else
            txtPol.Text = modPolPro
            txtTipPol.Focus()
        End If
    End Sub

    Private Sub mnuTipoPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTipoPol.Click
        Dim frmConsulta As New frmCnt_ConsultaTipPol
        frmConsulta.ShowDialog()
        frmConsulta.Dispose()
        ' ModClaveTipPol and modNomTipPolPro are set by the type query dialog, and an empty key
        ' means no selection.
        If ModClaveTipPol = "" Then
            txtTipPol.Focus()
        Else
            ErrorProv.SetError(txtTipPol, "")
            ' Two characters fill MaxLength and fire TextChanged, whose lookup writes lblTipPol.
            ' The next line then overwrites it with the name from the dialog.
            txtTipPol.Text = ModClaveTipPol
            lblTipPol.Text = modNomTipPolPro
            txtDesc.Focus()
        End If
    End Sub

    '******************************************************************************
    '---Rutinas del programador
    '******************************************************************************
    '---Procedimiento que inicializa los controles
    Private Sub Inicializar_camposTxt()
        txtPol.Text = ""
        txtDesc.Text = ""
        txtTipPol.Text = ""
        lblTipPol.Text = ""
        ErrorProv.SetError(txtTipPol, "")
        ErrorProv.SetError(txtDesc, "")
    End Sub

    '---Procedimiento que bloquea los controles
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        ' These toolbar indices must match those in tbaPrincipal_ButtonClick.
        txtDesc.Enabled = bolValor

        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
    End Sub

    Private Sub Proceso_clavePol()
        '---Activamos los controles del formulario
        ActivarInactivar_campos(True)
        Call Leer_Pol()
        txtTipPol.Focus()
    End Sub

    Private Sub Proceso_TipPol()
        '---Activamos los controles del formulario
        ActivarInactivar_campos(True)
        Call Leer_TipPol()
        txtDesc.Focus()
    End Sub

    Private Sub Leer_Pol()
        ' bolExistePol stays False unless a row is read. Proceso_grabar uses it to choose UPDATE
        ' over INSERT.
        bolExistePol = False '---Se incializa la variable bandera
        Try '---Leer el registro
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPol = "SELECT * FROM CntProCat" _
                & " WHERE CntProCat_Pol = " _
                & PreparaStr(txtPol.Text)
            cmdPol = New SqlCommand(strPol, cnnBDCnt)
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDCnt)
            darPol = cmdPol.ExecuteReader() '---Creamos DataReader

            If darPol.HasRows Then '---Se encontraron registros
                If darPol.Read Then
                    ' Column 1 is the description and column 2 the type code. A NULL type makes
                    ' GetString throw, which is caught and shown as empty.
                    txtDesc.Text = darPol.GetString(1).Trim
                    Try
                        txtTipPol.Text = darPol.GetString(2).Trim
                    Catch exc As Exception
                        txtTipPol.Text = ""
                    End Try
                    Call Leer_TipPol()
                    bolExistePol = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString) '---Despliega el mensaje de error
        Finally
            cmdPol.Dispose()
            dapPol.Dispose()
            If darPol IsNot Nothing Then darPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills lblTipPol from column 1 of CntTipPol. bolExisteTipPol is True only when a row was
    ''' read.
    ''' </summary>
    Private Sub Leer_TipPol()
        bolExisteTipPol = False '---Se incializa la variable bandera
        lblTipPol.Text = ""
        Try '---Leer el registro
            cnnBDCntTip.ConnectionString = modstrcnnBDCnt
            cnnBDCntTip.Open()
            strTipPol = "SELECT * FROM CntTipPol" _
                & " WHERE CntTipPol_Clave = " _
                & PreparaStr(txtTipPol.Text)
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCntTip)
            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCntTip)
            darTipPol = cmdTipPol.ExecuteReader() '---Creamos DataReader

            If darTipPol.HasRows Then '---Se encontraron registros
                If darTipPol.Read Then
                    Try
                        ' A NULL name makes GetString throw, so the label is left empty instead.
                        lblTipPol.Text = darTipPol.GetString(1)
                    Catch exc As Exception
                        lblTipPol.Text = ""
                    End Try
                    bolExisteTipPol = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString) '---Despliega el mensaje de error
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cnnBDCntTip.Close()
            cnnBDCntTip.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        '---Valida los datos de las cajas de texto
        If Not ValidaDesc() Then
            txtDesc.Focus()
            Exit Sub
        End If

        Try
            ' An existing code updates description and type. A new code is inserted positionally,
            ' so the VALUES order must match the CntProCat column order: code, description, type.
            If bolExistePol Then
                '---Actualizamos la póliza prototipo
                strPol = "UPDATE CntProCat" _
                    & " SET CntProCat_Tit = " _
                    & PreparaStr(txtDesc.Text) _
                    & " ,CntProCat_Tip = " _
                    & PreparaStr(txtTipPol.Text) _
                    & " WHERE CntProCat_Pol = " _
                    & PreparaStr(txtPol.Text)

                dapPol.UpdateCommand = New SqlCommand(strPol, cnnBDCnt)
                strDatos = strPol
                Call Actualiza_datos()

                '---Preparamos los datos de registro de actividades
                strTipo = "M"
                strActividad = "Modificación: Póliza prototipo " & txtPol.Text & ", " _
                        & txtDesc.Text

                Call Registra_seguridad()

                Beep()
            Else
                '---Programamos el insert de la póliza prototipo
                bolExistePol = True
                strPol = "INSERT INTO CntProCat VALUES (" _
                    & PreparaStr(txtPol.Text) _
                    & "," & PreparaStr(txtDesc.Text) _
                    & "," & PreparaStr(txtTipPol.Text) _
                    & ")"

                dapPol.InsertCommand = New SqlCommand(strPol, cnnBDCnt)
                strDatos = strPol
                Call Actualiza_datos()

                '---Preparamos los datos de registro de actividades
                strTipo = "A"
                strActividad = "Alta: Póliza prototipo " & txtPol.Text _
                    & ", , " & txtTipPol.Text _
                        & ", " & txtDesc.Text

                Call Registra_seguridad()

                Beep()
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPol.Dispose()
        End Try
        ' The form resets and the code box unlocks whether the save succeeded or not.
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtPol.Enabled = True
        txtPol.Focus()
    End Sub

    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtPol.Enabled = True
        txtPol.Focus()
    End Sub

    Private Sub Proceso_borrar()
        '---Borramos el registro de la póliza prototipo
        intMensaje = 1
        Call Exhibe_mensaje()
        ' Respuesta holds a DialogResult. Comparing it to MsgBoxResult.Yes works because both Yes
        ' values are 6 and Option Strict is Off.
        If Respuesta = MsgBoxResult.Yes Then
            Try
                strPol = "DELETE CntProCat WHERE CntProCat_Pol = " & PreparaStr(txtPol.Text)
                dapPol.DeleteCommand = New SqlCommand(strPol, cnnBDCnt)
                strDatos = strPol
                Call Actualiza_datos()

                '---Preparamos los datos de registro de actividades
                strTipo = "B"
                strActividad = "Baja: Póliza prototipo " & txtPol.Text _
                        & ", " & txtDesc.Text
                Call Registra_seguridad()

                ' Removes the CntPro rows for the same code, in its own Try after the template delete.
                Call Borrar_reporteCdx()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            Finally
                dapPol.Dispose()
            End Try
        End If

        '---Inicializar todos los controles del formulario
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtPol.Enabled = True
        txtPol.Focus()
    End Sub

    Private Sub Borrar_reporteCdx()
        '---Borramos las referencias a reportes personalizados
        Try
            strCdx = "DELETE CntPro WHERE CntPro_Pol = " & PreparaStr(txtPol.Text)
            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDCnt)
            strDatos = strCdx
            Call Actualiza_datos()
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever statement is in strDatos on cnnBDCnt, so callers must set strDatos first.
    ''' Errors are rethrown, so callers show them and skip their next step.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Msg_Error()
        '---Definimos los mensajes de error
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Description must be non-empty and must not start with a space, and the type box must be
    ''' non-empty. It stops at the first failure and marks only that box.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        '---Validamos que el campo tenga información
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return (False)
        Else
            ErrorProv.SetError(txtDesc, "")
        End If

        '---Validamos que el campo tenga información
        If txtTipPol.Text = "" Then
            Beep()
            ErrorProv.SetError(txtTipPol, MsgErr(0))
            Return (False)
        Else
            ErrorProv.SetError(txtTipPol, "")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Blank or all-space input becomes the unquoted keyword NULL. Otherwise single quotes are
    ''' doubled and the result is trimmed and wrapped in quotes, so " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strQuote As String

        '---Prepara cadenas para insert, update, etc
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        '---Reemplaza cuando una cadena tiene comilla
        strValor = Replace(strValor, "'", "''") 'Inserting a single quote

        strQuote = "'"
        Return strQuote & strValor.Trim & strQuote
    End Function

    Private Sub Exhibe_mensaje()
        '---Exhibe mensajes al usario
        Select Case intMensaje
            Case 1 '---Aviso de borrar
                Respuesta = MessageBox.Show("Desea borrar la póliza? ", "Aviso!", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2  '---Aviso de que el registro no se puede bajar, está relacionado con otra tabla
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub
End Class
End Namespace
