Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Namespace TeldeLio
Partial Public Class frmCnt_AltaSatMetPag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the toolbar through InitializeComponent. The button handlers choose by position in
    ''' tbaPrincipal.Buttons, and separators count as positions, so the AddRange order there fixes
    ''' what each index means.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private claExhibeLogo As New TeldeLio.claseExhibeLogo

    '------------------------------------------------------------------
    'Declara nombres de objetos de base de datos y tablas para usar
    '------------------------------------------------------------------
    Dim cnnBDCnt As New SqlConnection()   'Conexion a la base de datos
    Dim dapCat As New SqlDataAdapter()    'Adaptador de datos para catálogo
    Dim cmdCat As New SqlCommand()        'Comando para catálogos
    Dim darCat As SqlDataReader           'DataReader para catálogos
    Dim dasCat As New DataSet()           'Dataset para catálogos
    Dim strCat As String                  'String para catálogos
    Dim strDatos As String                'Variable de paso
    Dim cmdDatos As New SqlCommand()      'Comando para llenar cat-datos
    Dim parDatos() As SqlParameter        'Parámetros del comando de actualización

    ' Declara variables generales para usarlas en cualquier rutina
    Dim bolExisteCat As Boolean                 'Bandera para saber si catálogo existe
    Dim intMensaje As Integer                   'Indica que tipo de mensaje se enviará
    Dim Respuesta                               'Contiene la acción que hace el usuario al mensaje
    Dim bolError As Boolean                     'Bandera de error
    Dim strTemporal As String                   'String temporal
    Dim MsgErr(10) As String                    'Mensajes de error
    Dim intI, intJ As Integer                   'Variables de conteo
    Dim strClaveIns As String = ""              'String a usuario referencia
    Dim decCan As Decimal = 0                   'Cantidad varible de paso
    Dim strSta, strCve, strDes As String        'Variables para carga de catálogo

    Dim claRegSeg As New claseRegistraSeguridad

#Region "Formulario"
    ''' <summary>
    ''' Clears modClaveCat so a key left over from an earlier lookup form is not taken as a new
    ''' selection. Msg_Error must run before ValidaDesc reads MsgErr(0). Editing fields stay
    ''' disabled until a key is entered.
    ''' </summary>
    Private Sub frmCnt_AltaSatMetPag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '----------------------------------------------------------------------
        'Inicializa variables y objetos 
        '----------------------------------------------------------------------
        modClaveCat = ""                                    'Inicializa clave catálogo a pasar
        strCat = ""                                         'Inicializa string catálogo
        Msg_Error()                                         'Carga los mensajes de error

        Inicializar_camposTxt()                             'Inicializa los campos del formulario de captura
        ActivarInactivar_campos(False)                      'Inactiva los campos necesarios del formulario
        txtCve.Focus()
    End Sub
    Private Sub frmCnt_AltaSatMetPag_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()                             'Inicializa los campos del formulario de captura
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' By AddRange order, index 2 is ConsultarGrupos, 8 Grabar, 10 Cancelar, 12 Borrar and 16
    ''' ForPag. The indices in between are separators.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        '----------------------------------------------------------------------
        'Botones de la barra de herramientas para las acciones que se realizarán
        '----------------------------------------------------------------------
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' The lookup form reports its choice through modClaveCat, and an empty value means
            ' nothing was chosen. Exceptions in this branch are shown in a message.
            Case 2      'Consultas
                Try
                    Dim res As New frmCnt_ConsultarMetPag      'Forma para consultas de métodos de pago
                    res.ShowDialog()                                    'Muestra la forma de consulta
                    res.Dispose()                                       'Libera recursos
                    If modClaveCat = "" Then                            'Si no se seleccionó algo, sale
                        txtCve.Focus()
                        Exit Select
                    End If
                    ' When modClaveCat has two characters, this assignment already fires
                    ' txtCve_TextChanged, which looks up the key and disables txtCve. The call
                    ' below then runs the lookup a second time.
                    txtCve.Text = modClaveCat                           'Pasa la clave seleccionada a cve
                    Proceso_claveCat()                                  'Valida y procesa la clave
                    txtDesc.Focus()                                     'Establece el foco
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Case 8      'Almacena registro
                Try
                    Proceso_grabar()
                Catch ex As Exception
                End Try
            Case 10     'Cancela operación
                Try
                    Proceso_cancelar()                                  'Realiza el proceso de cancelar
                Catch ex As Exception
                End Try
            Case 12     'Borrar
                ' The confirmation defaults to the No button, so pressing Enter does not delete.
                Beep()
                Respuesta = MessageBox.Show("Desea borrar el método de pago " & vbCr & txtCve.Text & "  " & _
                   txtDesc.Text & vbCr & vbCr & "Confirmar...", "Confirmar...", MessageBoxButtons.YesNo, _
                  MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                ' MessageBox.Show returns a DialogResult. DialogResult.Yes and MsgBoxResult.Yes
                ' share the value 6, and with Option Strict Off the two compare equal.
                If Respuesta = MsgBoxResult.Yes Then                    'Confirma borrado
                    Try
                        Proceso_borrar()                                'Realiza el proceso de borrar
                    Catch ex As Exception

                    End Try
                    ' Proceso_borrar already ends with Proceso_cancelar. These lines reset the
                    ' form again whether or not it threw.
                    txtCve.Enabled = True
                    Proceso_cancelar()
                End If
                txtCve.Focus()
            Case 16
                Beep()
                Respuesta = MessageBox.Show("Desea actualizar catálogo de formas de pago ?" & vbCr & vbCr & "Confirmar...", _
                   "Confirmar...", MessageBoxButtons.YesNo, _
                  MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                ' The reload replaces the whole table with the fixed list in Alta_Catalogo. Codes
                ' added or descriptions edited on this screen are lost.
                If Respuesta = MsgBoxResult.Yes Then                            'Confirma actualización
                    ' Borrar_Catalogo and the inserts report their errors in message boxes. If the
                    ' table was not emptied nothing more is done; otherwise the log entry and the
                    ' completion message follow even if some rows were not written.
                    Borrar_Catalogo()                                           'Borra catalogo
                    If bolError Then                                            'No se borró el catálogo
                        txtCve.Focus()
                        Exit Select
                    End If
                    Alta_Catalogo()
                    ' Set just before Registra_seguridad so the log entry carries this type and
                    ' text.
                    strTipo = "A"                                               'Tipo: modificación, alta o baja
                    strActividad = "Alta: Catálogo formas de pago Sat versión 3.3, "  'Describe brevemente la actividad
                    Registra_seguridad()                                        'Registra en tabla de bitácora
                    Beep()
                    MessageBox.Show("Catalogo actualizado...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                txtCve.Focus()
        End Select
    End Sub
#End Region
#Region "Validaciones en la forma y llamada a procesos"

    ''' <summary>
    ''' The lookup runs only when the text reaches MaxLength, which is 2. Clearing the box in
    ''' Inicializar_camposTxt also fires this event, but at length 0 it does nothing. The key stays
    ''' locked until Proceso_cancelar enables it again.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        '-------------------------------------------------------
        'Evento del cambio de texto y espere longitud de la clave
        '-------------------------------------------------------
        If Len(txtCve.Text) = txtCve.MaxLength Then         'Es la máxima longitud
            Proceso_claveCat()                              'Obtiene datos de la clave
            txtCve.Enabled = False                          'En captura inactiva clave
            txtDesc.Focus()                                 'Manda foco a descripción
        End If

    End Sub
    ''' <summary>
    ''' This only shows an error marker and blocks nothing. Lookups are driven by the length check
    ''' in TextChanged.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        '-------------------------------------------------------
        'Valida la longitud de la clave al presionar Enter o flecha abajo
        '-------------------------------------------------------
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 2 Then
                Beep()
                ErrorProv.SetError(txtCve, "Clave inválida.  Debe ser de 2.")
            Else
                ErrorProv.SetError(txtCve, "")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed, so no character is inserted. Digits and control keys
    ''' such as Backspace pass. Char.IsNumber also accepts non-ASCII numeric characters. Ctrl+V
    ''' arrives as a control character and is let through, so pasted text is not filtered here.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        '----------------------------------------------------------
        'Valida cuando se presiona una tecla que sea número
        '----------------------------------------------------------
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or _
               e.KeyChar = ChrW(Keys.Escape) Then             'Tecla Enter, tabulador y escape
            e.Handled = True                                            'pasa de caracter
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then 'Es número o tecla de control
            Exit Sub                                                    'Realiza validación normal
        Else
            e.Handled = True                                  'Indica que no acepta esta tecla
        End If
    End Sub
    ''' <summary>
    ''' Up or Escape drops the edit without saving and returns to the key field.
    ''' </summary>
    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()                                  'Realiza el proceso de cancelar
        End If
    End Sub
    ''' <summary>
    ''' Does the same as toolbar index 2, but without the exception handler.
    ''' </summary>
    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Dim res As New frmCnt_ConsultarMetPag      'Forma para consultas de métodos de pago
        res.ShowDialog()                                    'Muestra la forma de consulta
        res.Dispose()                                       'Libera recursos
        If modClaveCat = "" Then                            'Si no se seleccionó algo, sale
            txtCve.Focus()
        Else
            txtCve.Text = modClaveCat                           'Pasa la clave seleccionada a cve
            Proceso_claveCat()                                  'Valida y procesa la clave
            txtDesc.Focus()                                     'Establece el foco
        End If
    End Sub

#End Region

    Private Sub Inicializar_camposTxt()
        '--------------------------------------------------------------------
        'Procedimiento para la inicialización de los campos de texto
        '---------------------------------------------------------------------
        txtCve.Text = "" : txtDesc.Text = ""                'Inicializa textbox
        ErrorProv.SetError((txtCve), "")                    'Borra algún error previo
        ErrorProv.SetError((txtDesc), "")
    End Sub
    ''' <summary>
    ''' Index 4 is a separator. Index 8 is Grabar, 10 is Cancelar and 12 is Borrar. Consultar (2)
    ''' and the catalogue reload (16) are never disabled here.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        '--------------------------------------------------------------------
        'procedimiento para activar e inactivar campos del formulario
        '-----------------------------------------------------------------------
        txtDesc.Enabled = bolValor                 'Activación de los campos
        tbaPrincipal.Buttons(4).Enabled = bolValor                  'Barra de herramientas
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Editing is enabled whether or not the key exists. A key that is not found leaves
    ''' bolExisteCat False, so Grabar will insert it.
    ''' </summary>
    Private Sub Proceso_claveCat()
        '--------------------------------------------------------------------------
        'Procedimiento de búsqueda de claves de método de pago
        '--------------------------------------------------------------------------
        ActivarInactivar_campos(True)               'Activa los campos
        Leer_Catalogo()
        txtDesc.Focus()                             'Posiciona el foco en el siguente campo
    End Sub

    ''' <summary>
    ''' bolExisteCat is reset before opening the connection. A failed read or an unknown key
    ''' therefore leaves it False, and the next save is an insert.
    ''' </summary>
    Private Sub Leer_Catalogo()
        Try
            bolExisteCat = False                                                'Inicializa bandera
            cnnBDCnt.ConnectionString = modstrcnnBDCnt                          'Carga la cadena de conexión
            cnnBDCnt.Open()                                                     'Abre la base

            strCat = "SELECT * FROM CntMetPag WHERE CntMetPag_Cve = @Cve"
            cmdCat = New SqlCommand(strCat, cnnBDCnt)                           'Define el objeto comando de lectura
            ' ValorParam trims the key. An empty key becomes DBNull, and CntMetPag_Cve = NULL
            ' matches no row.
            cmdCat.Parameters.AddWithValue("@Cve", ValorParam(txtCve.Text))
            dapCat.SelectCommand = New SqlCommand(strCat, cnnBDCnt)             'Define el comando de selección
            darCat = cmdCat.ExecuteReader()                                     'Lee los datos de esa clave

            If darCat.HasRows Then                                              'Encontró la clave
                If darCat.Read Then                                             'Lee los datos de la clave
                    Try
                        ' Column 1 of SELECT * is taken as the description, so this depends on the
                        ' table's column order. A NULL description raises here and is shown as
                        ' empty.
                        txtDesc.Text = darCat.GetString(1).Trim()               'Toma la descripción
                    Catch ex As Exception
                        txtDesc.Text = ""
                    End Try
                    bolExisteCat = True                                         'Activa bandera de existencia de catálogo
                End If
            End If
        Catch Myex As Exception
            MessageBox.Show(Myex.Message.ToString)
        Finally
            '------------------------------------------------
            'Libera recursos
            '------------------------------------------------
            cmdCat.Dispose()
            dapCat.Dispose()
            If darCat IsNot Nothing Then darCat.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Validation failure returns with the form unchanged. Otherwise the form is always reset
    ''' afterwards, even when the save raised an error.
    ''' </summary>
    Private Sub Proceso_grabar()
        '-----------------------------------------------------------------------
        'Realiza la revisión de los campos del formularios y almacena el registro
        '-----------------------------------------------------------------------
        If ValidaDesc() = False Then                    'Checa validación
            txtDesc.Focus()
            Exit Sub
        End If
        Try
            ' bolExisteCat comes from the last Leer_Catalogo for this key and decides between
            ' UPDATE and INSERT.
            If bolExisteCat = True Then                                     'Catalogo existe por lo cual se modifica
                strCat = "UPDATE CntMetPag SET CntMetPag_Des = @Des WHERE CntMetPag_Cve = @Cve"

                dapCat.UpdateCommand = New SqlCommand(strCat, cnnBDCnt)  'Define el comando de actualización
                ' Actualiza_datos reads strDatos and parDatos. Parameters bind by name, so their
                ' order in the array does not matter.
                strDatos = strCat                                       'Pasa variable a procedimiento
                parDatos = New SqlParameter() {New SqlParameter("@Des", ValorParam(txtDesc.Text)), _
                    New SqlParameter("@Cve", ValorParam(txtCve.Text))}
                Actualiza_datos()                                       'Actualiza catalogos
                If bolError Then Exit Try                               'No se actualizó el registro
                strTipo = "M"                                           'Tipo: modificación, alta o baja
                strActividad = "Modificación: Catálogo métodos de pago Sat, " & txtCve.Text & ", " & txtDesc.Text.Trim   'Describe brevemente la actividad
                Registra_seguridad()                                    'Registra en tabla de bitácora
                Beep()
            Else                                                        'Es registro nuevo se inserta
                ' Actualiza_datos reports database errors in its own message box and returns
                ' normally. The log entry and beep below run only if the row was written.
                bolExisteCat = True                                     'Ya existe el registro
                ' With no column list, the values must match the table's column order: key first,
                ' then description.
                strCat = "INSERT INTO CntMetPag VALUES (@Cve,@Des)"
                dapCat.InsertCommand = New SqlCommand(strCat, cnnBDCnt)
                strDatos = strCat                                       'Datos a actualizar
                parDatos = New SqlParameter() {New SqlParameter("@Cve", ValorParam(txtCve.Text)), _
                    New SqlParameter("@Des", ValorParam(txtDesc.Text))}
                Actualiza_datos()                                       'Ejecuta proceso
                If bolError Then Exit Try                               'No se insertó el registro
                strTipo = "A"                                           'Tipo: modificación, alta o baja
                strActividad = "Alta: Catálogo métodos de pago Sat, " & txtCve.Text & ", " & txtDesc.Text.Trim  'Describe brevemente la actividad
                Registra_seguridad()                                    'Registra en tabla de bitácora
                Beep()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCat.Dispose()
        End Try
        Proceso_cancelar()
    End Sub
    Private Sub Proceso_cancelar()
        '----------------------------------------------------------
        'Inicializa los campos de la forma
        '----------------------------------------------------------
        Inicializar_camposTxt()                 'Inicializa los campos
        ActivarInactivar_campos(False)          'Inactiva campos 
        txtCve.Enabled = True                   'Activa clave
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' TRUNCATE removes every row at once. In SQL Server it needs ALTER permission on the table and
    ''' fails if a foreign key references it.
    ''' </summary>
    Private Sub Borrar_Catalogo()
        '----------------------------------------------------------------
        'Borra catalogo (truncate table)
        '----------------------------------------------------------------
        Try
            strCat = "TRUNCATE TABLE CntMetPag "
            dapCat.DeleteCommand = New SqlCommand(strCat, cnnBDCnt)  'Define el comando de borrado
            strDatos = strCat           'Pasa variable a procedimiento
            Actualiza_datos()          'Actualiza catalogos
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCat.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens one connection for all inserts. Alta_FormaPago goes through Actualiza_datos2, which
    ''' uses the open connection and leaves it open. Actualiza_datos would close it after the first
    ''' row. The codes are not contiguous; for example, 07, 09 to 11, 16 and 18 to 22 are absent.
    ''' </summary>
    Private Sub Alta_Catalogo()

        cnnBDCnt.ConnectionString = modstrcnnBDCnt                          'Carga la cadena de conexión
        cnnBDCnt.Open()                                                     'Abre la base
        '----------------------------------------------------------------
        'Inserta en catálogo de formas de pago
        '----------------------------------------------------------------

        'Efectivo                                    01
        'Cheque nominativo                           02
        'Transferencia electrónica de fondos         03
        'Tarjeta de crédito                          04
        'Monedero electrónico                        05
        'Dinero electrónico                          06
        'Vales de despensa                           08
        'Dación en pago                              12
        'Pago por subrogación                        13
        'Pago por consignación                       14
        'Condonación                                 15
        'Compensación                                17
        'Novación                                    23
        'Confusión                                   24
        'Remisión de deuda                           25
        'Prescripción o caducidad                    26
        'A satisfacción del acreedor                 27
        'Tarjeta de débito                           28
        'Tarjeta de servicios                        29
        'Aplicacion de anticipos                     30
        'Por definir                                 99

        strCve = "01" : strDes = "Efectivo" : Alta_FormaPago()
        strCve = "02" : strDes = "Cheque nominativo" : Alta_FormaPago()
        strCve = "03" : strDes = "Transferencia electrónica de fondos" : Alta_FormaPago()
        strCve = "04" : strDes = "Tarjeta de crédito" : Alta_FormaPago()
        strCve = "05" : strDes = "Monedero electrónico" : Alta_FormaPago()
        strCve = "06" : strDes = "Dinero electrónico" : Alta_FormaPago()
        strCve = "08" : strDes = "Vales de despensa" : Alta_FormaPago()
        strCve = "12" : strDes = "Dación en pago" : Alta_FormaPago()
        strCve = "13" : strDes = "Pago por subrogación" : Alta_FormaPago()
        strCve = "14" : strDes = "Pago por consignación" : Alta_FormaPago()
        strCve = "15" : strDes = "Condonación" : Alta_FormaPago()
        strCve = "17" : strDes = "Compensación" : Alta_FormaPago()
        strCve = "23" : strDes = "Novación" : Alta_FormaPago()
        strCve = "24" : strDes = "Confusión" : Alta_FormaPago()
        strCve = "25" : strDes = "Remisión de deuda" : Alta_FormaPago()
        strCve = "26" : strDes = "Prescripción o caducidad" : Alta_FormaPago()
        strCve = "27" : strDes = "A satisfacción del acreedor" : Alta_FormaPago()
        strCve = "28" : strDes = "Tarjeta de débito" : Alta_FormaPago()
        strCve = "29" : strDes = "Tarjeta de servicios" : Alta_FormaPago()
        strCve = "30" : strDes = "Aplicacion de anticipos" : Alta_FormaPago()
        strCve = "99" : strDes = "Por Definir" : Alta_FormaPago()

        ' Closed only after the last insert. Each opener sets ConnectionString again before Open.
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()

    End Sub

    ''' <summary>
    ''' Reads strCve and strDes as set by the caller. Values are embedded as literals through
    ''' PreparaStr rather than bound as parameters.
    ''' </summary>
    Private Sub Alta_FormaPago()
        strCat = "INSERT INTO CntMetPag VALUES (" & PreparaStr(strCve) & _
                  "," & PreparaStr(strDes) & ")"
        dapCat.InsertCommand = New SqlCommand(strCat, cnnBDCnt)
        strDatos = strCat                                       'Datos a actualizar
        Actualiza_datos2()                                      'Ejecuta proceso
    End Sub

    ''' <summary>
    ''' The log text uses the description currently on screen, not the stored value.
    ''' </summary>
    Private Sub Proceso_borrar()
        '----------------------------------------------------------
        ' Borra el registro del método de pago
        '----------------------------------------------------------
        Try
            strCat = "DELETE CntMetPag WHERE CntMetPag_Cve = @Cve"
            dapCat.DeleteCommand = New SqlCommand(strCat, cnnBDCnt)  'Define el comando de borrado
            strDatos = strCat           'Pasa variable a procedimiento
            parDatos = New SqlParameter() {New SqlParameter("@Cve", ValorParam(txtCve.Text))}
            Actualiza_datos()          'Actualiza catalogos
            If bolError Then Exit Try                               'No se borró el registro
            strTipo = "B"                                           'Tipo: modificación, alta o baja
            strActividad = "Baja: método de pago Sat, " & txtCve.Text & ", " & txtDesc.Text.Trim  'Describe brevemente la actividad
            Registra_seguridad()                                    'Registra en tabla de bitácora
            Beep()
            MessageBox.Show("Método de pago borrado...", "Autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCat.Dispose()

        End Try
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Opens and closes its own connection for each call, so cnnBDCnt must not already be open.
    ''' parDatos is cleared after use because a SqlParameter can belong to only one command's
    ''' collection. Clearing it also keeps a later call that has no parameters from reusing it.
    ''' </summary>
    Private Sub Actualiza_datos()
        '----------------------------------------------------------
        'Actualiza las tablas catálogo
        '----------------------------------------------------------
        Try
            bolError = False                                    'Inicializa bandera de error
            cnnBDCnt.ConnectionString = modstrcnnBDCnt          'Contar con la conexión a la BD en su propiedad ConnectionString
            cnnBDCnt.Open()                                     'Abre la conexión

            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)       'Define el comando para actualizar catalogo
            If Not parDatos Is Nothing Then cmdDatos.Parameters.AddRange(parDatos)
            cmdDatos.ExecuteNonQuery()                          'Actualiza catalogo
        Catch ex As Exception
            bolError = True                                     'Indica error
            MessageBox.Show(ex.Message.ToString, "Error", _
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            '------------------------------------------
            'Libera recursos
            '------------------------------------------
            parDatos = Nothing
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Expects cnnBDCnt already open and leaves it open. The caller owns the connection.
    ''' </summary>
    Private Sub Actualiza_datos2()
        '----------------------------------------------------------
        'Actualiza las tablas catálogo
        '----------------------------------------------------------
        Try

            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)       'Define el comando para actualizar catalogo
            cmdDatos.ExecuteNonQuery()                          'Actualiza catalogo
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            '------------------------------------------
            'Libera recursos
            '------------------------------------------
            cmdDatos.Dispose()

        End Try

    End Sub


    Private Sub Msg_Error()
        '-------------------------------------------------------------------------------------
        'Mensajes de error de validación
        '-------------------------------------------------------------------------------------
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
    ''' Rejects an empty description or one starting with a space. Trailing spaces pass and are
    ''' trimmed by ValorParam.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        '-------------------------------------------------------
        ' Validaciones de la descripción
        '-------------------------------------------------------
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))           'Este campo requiere información
            Return False
        End If
        ErrorProv.SetError(txtDesc, "")                      'Borra error
        Return True

    End Function
    ''' <summary>
    ''' Returns an SQL literal. Blank or whitespace-only input becomes unquoted NULL. Quotes are
    ''' doubled before trimming, so " A'B " gives 'A''B'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        '----------------------------------------------------------------------
        'Valida los datos antes de mandarlos como parámetros a la consulta
        '----------------------------------------------------------------------
        If strValor.Trim = "" Then Return ("NULL")              'Quita espacios
        strValor = Replace(strValor, "'", "''")                 'Cambia comilla por doble comilla
        Return ("'" + strValor.Trim + "'")
    End Function
    ''' <summary>
    ''' Trims the value and maps blank input to DBNull. For example, " 01 " gives "01", and "   "
    ''' gives DBNull.Value.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        '----------------------------------------------------------------------
        'Prepara el valor de un parámetro de la consulta
        '----------------------------------------------------------------------
        If strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Case 1 leaves the user's answer in Respuesta. Any intMensaje other than 1 or 2 shows
    ''' nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        '----------------------------------------------------------------------------------
        'Envía un mensaje informativo al usuario o administra sus respuestas al mensaje
        '----------------------------------------------------------------------------------
        Select Case intMensaje
            Case 1      'Indica sobre el borrado del registro
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2     'Indica que la relación está activa y no permite el borrado
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", _
                 MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub
End Class
End Namespace
