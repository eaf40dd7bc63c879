Namespace TeldeLio
Partial Public Class frmCnt_AltaCtaContab
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control declared Friend WithEvents can be wired with a Handles clause; assigning a new
    ''' object to one of these fields moves its handlers to that object.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A ToolBar raises one ButtonClick event for all of its buttons, so the handler tells them
    ''' apart through e.Button; renaming or removing a button field changes that comparison.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ttbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    ''' <summary>
    ''' An icon set with SetError stays next to its control until SetError is called again with an
    ''' empty string for that control.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents fraCta As System.Windows.Forms.GroupBox
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
    Friend WithEvents cmnCatCta As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConCatCta As System.Windows.Forms.MenuItem
    Friend WithEvents ConsultarCuentas As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNat As System.Windows.Forms.ComboBox
    Friend WithEvents lblNat As System.Windows.Forms.Label
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents fraCC As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This DataGrid uses a table style only when the style's MappingName matches the name of the
    ''' table or list bound to the grid; otherwise it shows the default columns.
    ''' </summary>
    Friend WithEvents grdCen As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' A column style shows data only when its MappingName equals a column name in the bound table.
    ''' </summary>
    Friend WithEvents Clave As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents AltaCec As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents AsignaCec As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblSub2 As System.Windows.Forms.Label
    Friend WithEvents lblSub1 As System.Windows.Forms.Label
    Friend WithEvents lblMayor As System.Windows.Forms.Label
    Friend WithEvents txtCodAgr As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmsCatSat As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConCatSat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGrabarNivInf As System.Windows.Forms.Button
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents txtMon As System.Windows.Forms.TextBox
    Friend WithEvents cmsCatMon As System.Windows.Forms.ContextMenuStrip
#End Region


#Region " Declaración de Variables Generales "

    'Conexiones con las bases usadas en el formulario

    'Variables usadas para la tabla de Cta de la contabilidad
    ''' <summary>
    ''' While a SqlDataReader is open, its connection cannot run another command unless Multiple
    ''' Active Result Sets is enabled. A query issued while a reader is open must use a different
    ''' connection, or the reader must be closed first.
    ''' </summary>
    Private darCuenta As SqlClient.SqlDataReader
    Private strCuenta As String

    'Variable tipo Comando para el select del Nombre de la empresa y Cta
    Private strNomCta As String

    'Variable usada para la cuenta decimal de movs automaticos
    Private strCtaM123 As String

    'Variables usadas para la tabla de NivelesInformativos de la contabilidad
    Private bolExisteCta As Boolean
    Private darNivInf As SqlClient.SqlDataReader
    Private strNivInf As String

    'Variables usadas para la tabla de Cen de la contabilidad
    Private strCec As String
    Private darCec As SqlClient.SqlDataReader

    'Variables usadas para la tabla de Monedas de la contabilidad
    Private strMon As String
    Private darMon As SqlClient.SqlDataReader

    'Variables usadas para la tabla Cuentas Puente de la contabilidad
    Private darCdx As SqlClient.SqlDataReader
    Private strCdx As String

    'Variables usadas para la tabla de NomTransacc
    Private darTrans As SqlClient.SqlDataReader
    Private strTrans As String
    ''' <summary>
    ''' Boolean fields start False and keep their value for the life of the form. A method that
    ''' reads one of these flags depends on whichever method last set it.
    ''' </summary>
    Private bolExiste As Boolean

    Private strDatos As String

    ''' <summary>
    ''' These flags are shared by every routine of the form, so each path that reads one must set it
    ''' first, or it sees a value left by an earlier operation.
    ''' </summary>
    Private bolExisteCnt As Boolean
    Private bolExisteCntAnt As Boolean
    Private bolExisteNivInf As Boolean
    Private bolCdx As Boolean

    Private bolBorrar As Boolean

    'Variables para obtener la respuesta a los mensajes y ver que operacion hacer dependiendo del boton primionado
    Private intMensaje As Integer
    Private Respuesta As Object

    Private bolError As Boolean
    Private strTemporal, strMoneda As String
    Private strCtaContabTemp As String
    Private strVecCC As String
    Private strClave As String
    Private strCtaContab As String
    Private strCtaContabAnt As String 'Se utiliza par checar la actualizacion/modificación de la cuenta
    Private strDesc As String
    Private strTip As String
    Private strNat As String

    Private strMsg As String

    Private strCodAgr As String
    Private strStaUuid As String

    ''' <summary>
    ''' These counters are form fields, not locals. A routine that loops on intI and calls another
    ''' routine that also uses intI will find the counter changed when the call returns.
    ''' </summary>
    Private intI, intJ As Integer

    Private strCC As String

    '-- Variables para la carga del archivo
    ''' <summary>
    ''' A stream held in this field keeps its file handle open until it is closed or disposed,
    ''' including when a read fails partway.
    ''' </summary>
    Private stmRuta As IO.Stream
    Private strTxt As String
    Private strLinea As String
    Private strCtaCnt As String
    ''' <summary>
    ''' Integer fields start at 0 and are not reset between file loads unless a routine sets them.
    ''' Counts from a previous import remain unless cleared before the next one.
    ''' </summary>
    Private intKont As Integer
    Private intPriReg As Integer
    Private intAlt As Integer
    Private intMod As Integer

    Private intNumCta As Integer
    Private intLen As Integer
    Private intMaxA As Integer

    Private strCta1 As String
    Private strCta2 As String
    Private strCta3 As String
    Private strCta4 As String
    Private strNom As String
    Private strNatX As String
    Private strTipX As String
    Private strNomX As String
    Private strCodAgrX As String
    Private strMonX As String
    Private strStaUuidX As String
    Private strCtaContabBase As String
    Private strCtaCntX As String

    Private bolStaNivSup As Boolean

#End Region
End Class
End Namespace
