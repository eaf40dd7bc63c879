Imports System.Data.SqlClient
Imports TORREMEXErroresSql.clsErroresSql

Namespace TeldeLio
Partial Public Class frmCnt_AuxUno
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each SqlConnection starts with no connection string and has to get one before Open. Keep the
    ''' connections separate while a reader is open. Without MARS, a connection carries only one
    ''' open SqlDataReader, so a second command on that same connection fails until the reader is
    ''' closed.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection          'Conexion a la BD de Contab
    Dim cnnBDCntCta As New SqlConnection       'Conexion a la BD de Contab de Cta
    Dim cnnBDCntTipNat As New SqlConnection    'Conexion a la BD de TipNat
    Dim cnnBDCntCdx As New SqlConnection       'Conexion a la BD de Codex
    Dim cnnBDCntPol As New SqlConnection       'Conexion a la BD de Poliza
    Dim cnnBDCntSi As New SqlConnection        'Conexion a la BD de Saldos Iniciales
    Dim cnnBDCntNomCta As New SqlConnection    'Conexion a la BD de Nombre de Cta
    Dim frmImpReporte As New frmCnt_ImpReportes 'Frm para imprimir Reportes
    Dim strCuenta As String                   'Variable de cuenta complemento para sacar catalogo
    Dim cmdNomCta As New SqlCommand           'Obtiene el acumulado del mes
    Dim strNomCta As String                   'String para Nombre de Cuenta

    Dim dapCta As New SqlDataAdapter          'Lee datos para el catalogo
    Dim dasCta As New DataSet                 'Da formato a los datos
    Dim cmdCta As New SqlCommand              'Sentencia que se ejecutará por comando
    Dim strCta As String                      'String para ejecutar el Dap
    Dim davCta As New DataView                'Vista de DataView para leer los datos del catalogo
    Dim datCta As New DataTable               'Para leer los datos del catalogo

    Dim dapTipNat As New SqlDataAdapter       'Lee datos para el catalogo
    Dim dasTipNat As New DataSet              'Da formato a los datos
    Dim cmdTipNat As New SqlCommand           'Sentencia que se ejecutará por comando
    Dim strTipNat As String                   'String para ejecutar el Dap
    Dim davTipNat As New DataView             'Vista de DataView para leer los datos del catalogo
    Dim datTipNat As New DataTable            'Para leer los datos del catalogo
    ''' <summary>
    ''' Not created with New, because it only gets a value from ExecuteReader. It has to be closed
    ''' before its connection runs another command or is reused for a fill.
    ''' </summary>
    Dim darTipNat As SqlDataReader            'Para leer los datos del catalogo

    Dim dapCdx As New SqlDataAdapter          'Lee datos para el catalogo
    Dim dasCdx As New DataSet                 'Da formato a los datos
    Dim strCdx As String                      'String para ejecutar el Dap
    Dim davCdx As New DataView                'Vista de DataView para leer los datos del catalogo
    Dim datCdx As New DataTable               'Para leer los datos del catalogo

    Dim dapPol As New SqlDataAdapter          'Lee datos para el catalogo
    Dim dasPol As New DataSet                 'Da formato a los datos
    Dim strPol As String                      'String para ejecutar el Dap
    Dim davPol As New DataView                'Vista de DataView para leer los datos del catalogo
    Dim datPol As New DataTable               'Para leer los datos del catalogo
    Dim strPoliza As String                    'Para numero de Poliza

    Dim cmdIni As New SqlCommand         'Inicia la transacción de cuentas
    Dim strIni As String                      'Para iniciar la transaccion de cuentas de BD

    ''' <summary>
    ''' Decimal keeps cents exact, so sums of debits and credits do not drift the way Double would.
    ''' These are form fields, so their totals carry over from one query to the next unless they are
    ''' set back to zero first.
    ''' </summary>
    Dim decCar As Decimal                     'Acumulador de Cargo
    Dim decAbo As Decimal                     'Acumulador de Abono
    Dim decImp As Decimal                     'Importe
    ''' <summary>
    ''' The bound 10 is the upper index, so the array holds eleven messages, 0 through 10.
    ''' </summary>
    Dim MsgErr(10) As String                  'Mensajes de validación
    Dim strClave As String                    'Para pasar la clave del Auxiliar
    Dim strCtaContab As String                'Para pasar la Cuenta Contable
    Dim strCtaContabAnt As String
    Dim strDesc As String                     'Para pasar la Descripcion
    Dim strTip As String                      'Para Pasar el tipo de cuenta 
    Dim strNat As String                      'Para pasar la naturaleza de la cuenta
    Dim strCtaM123 As String                  'Variable para cuenta M123 sin punto
    Dim strCtaCnt As String                   'Para guardar la cuenta de Contab
    Dim intI As Integer                       'Indice para ciclar 
    Dim intJ As Integer                       'Indice para ciclar
    Dim intReg As Integer                     'Numero de Registros encontrados
    Dim intMax As Integer                     'Maximo numero de registros
    Dim intK As Integer

    Dim intPol As Integer                     'Indice de polizas                                                        
    Dim intKont As Integer
    Dim intTipComp As Integer               'Para pasar tipo de póliza
    ''' <summary>
    ''' Same rule as the accumulators above: they keep the last account's figures until reset. A
    ''' total that is not cleared before a new account or month range adds onto the previous one.
    ''' </summary>
    Dim decIni As Decimal                     'Cargos Iniciales
    Dim decDeb As Decimal                     'Debe del mes
    Dim decHab As Decimal                     'Haber del mes
    Dim decFin As Decimal                     'Cargos finales

    Dim decSalI As Decimal                    'Saldo Inicial
    Dim decSalF As Decimal                    'Saldo Final
    Dim decI As Decimal                       'Auxiliar de saldo inicial
    Dim decF As Decimal                       'Auxiliar de saldo final

    ''' <summary>
    ''' Form fields that start at zero only once, when the form is built, and not on each query.
    ''' </summary>
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decSalIni As Decimal
    Dim decSalFin As Decimal
    Dim strFilCta As String                    'Filtro de cta
    Dim strFiltro As String
    Dim strFilMes As String
    Dim strFilPa As String
    Dim strFilNombre As String
    Dim strCtaCntX As String
    Dim strTipX As String
    Dim strNatX As String
    Dim strTaxID As String

    Dim strAnoAnt As String
    Dim strCnnBDCntAnt As String
    Dim strBDCntAnt As String
    Dim strPF As String

    Dim strTipSol As String

    Dim strNumFacExt As String
    Dim strNumOrd As String
    Dim strNumTra As String

    Dim strDesCta As String


    Dim strLinea As String
    Dim strCtaX As String
    Dim strArch As String
    Dim strMon As String
    Dim strBanOri As String
    Dim strCtaBanOri As String
    Dim strNomBenef As String
    Dim strRfcBenef As String
    Dim strCtaDes As String
    Dim strBanDes As String
    Dim strUuid As String
    Dim strTraSat As String
    Dim strRfc As String
    Dim strArchZip As String
    Dim strTipSat As String
    Dim strNumPol As String
    Dim strConceptoPol As String
    Dim strConcepto As String
    Dim strNumCta As String
    Dim strTipPol As String
    Dim strRef As String
    Dim strClaSat As String
    Dim strDescPol As String
    ''' <summary>
    ''' Fixed once, when the form is constructed, from the drive prefix of the working directory at
    ''' that moment. For example, "D:\Sistema\Bin" gives "D:", so the path becomes "D:\SierraDocs".
    ''' Changing the working directory later does not move it.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    ''' <summary>
    ''' Starts with a backslash and has no drive, so it only becomes a full path once a drive such
    ''' as "C:" is put in front. Used alone, Windows resolves it from the root of the current drive.
    ''' </summary>
    Dim strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"

    Dim datFec As Date
    ''' <summary>
    ''' Starts at 0 until a year is chosen.
    ''' </summary>
    Dim intAno As Integer   'Year
    ''' <summary>
    ''' True from construction, so anything that checks it treats the form as still loading until
    ''' code sets it to False.
    ''' </summary>
    Dim bLoad As Boolean = True 'para controlar el Loading
    Dim Respuesta As Object
    Dim proProc As New System.Diagnostics.Process
    Dim ZipForge As New ComponentAce.Compression.ZipForge.ZipForge


    Dim claRegSeg As New claseRegistraSeguridad

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' VB runs every field initializer above after MyBase.New and before InitializeComponent. So
    ''' each new instance of this form also builds its seven connections, the adapters, the ZipForge
    ''' component and a new frmCnt_ImpReportes before any control exists.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True. On the finalizer path
        ' (False), they may already be finalized and must not be touched.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Must run on both paths and after the components are released, so the base form still
        ' frees its window handle.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cuenta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFecImp As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmnuConCatCta As System.Windows.Forms.MenuItem
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblFin As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblHab As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDeb As System.Windows.Forms.Label
    Friend WithEvents lblIni As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents Concepto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Poliza As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Referencia As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbMes2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbMes1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCta As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Inicial As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Final As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPol As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents CuentaP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DebP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HabP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RegP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCta As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents cmbAno As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblAno As System.Windows.Forms.Label
    Friend WithEvents mnuCatCta As System.Windows.Forms.ContextMenu
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFil As System.Windows.Forms.Button
    Friend WithEvents lblReg1 As System.Windows.Forms.Label
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents chkRef As System.Windows.Forms.CheckBox

    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbTipAux As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtXml As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents CreaXml As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNumTra As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtNumOrd As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbTipSol As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkFil As System.Windows.Forms.CheckBox


#End Region

End Class
End Namespace
