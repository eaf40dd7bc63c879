Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ServiceModel
Imports System.Management
Imports System.IO
Imports ZipForge
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Dim at class level declares a Private field.
    ''' </summary>
    Dim claExhibeLogo As claseExhibeLogo
    ''' <summary>
    ''' While a SqlDataReader is open, its connection cannot run another command unless MARS is
    ''' enabled in the connection string. Separate connection objects let a lookup run while a
    ''' reader on another connection is still open.
    ''' </summary>
    Private cnnBDCnt As SqlClient.SqlConnection    'Conexión con la BD de Cnt
    Private cnnBDCntCat As SqlClient.SqlConnection    'Conexión con la BD de Cnt cats
    Private cnnBDCntSat As SqlClient.SqlConnection    'Conexión con la BD de Cnt sat
    Private cnnBDAct As SqlClient.SqlConnection    'Conexión con la BD de Activo Fijo
    Private cnnBDOpe As SqlClient.SqlConnection    'Conexión con la BD de Operaciones
    Private cnnBDCntDot As SqlClient.SqlConnection    'Conexión con la BD de Poineras
    Private cnnBDCntDia As SqlClient.SqlConnection    'Conexión con la BD de Diario
    Private cnnBDCnt2 As SqlClient.SqlConnection    'Conexión con la BD de Cnt2
    Private cnnBDCntPol As SqlClient.SqlConnection    'Conexión con la BD de Mayor periodo
    Private cnnBDCntPolCdx As SqlClient.SqlConnection    'Conexión con la BD de Mayor periodo
    Private cnnBDCntPolPro As SqlClient.SqlConnection    'Conexión con la BD de Mayor periodo
    Private cnnBDCntCdx As SqlClient.SqlConnection    'Conexión con la BD de Mayor periodo
    Private cnnBDCntNomCta As SqlClient.SqlConnection    'Conexión con la BD de Mayor periodo
    Private cnnBDCntNatCta As SqlClient.SqlConnection    'Conexión con la BD de Mayor periodo
    Private cnnBDCntfolio As SqlClient.SqlConnection    'Conexión con la BD para incrementar folios
    Private cnnBDDes As System.Data.SqlClient.SqlConnection    'Conexión con la BD de Desarrollo

    ''' <summary>
    ''' SqlDataAdapter.Fill opens a closed connection and closes it again afterwards. It leaves an
    ''' already open connection open.
    ''' </summary>
    Private dapCntDia As SqlClient.SqlDataAdapter   'Para extraer registros
    Private strCntDia As String

    Private dapPrv As SqlClient.SqlDataAdapter
    Private cmdPrv As SqlClient.SqlCommand
    ''' <summary>
    ''' Close the reader before its connection serves another command.
    ''' </summary>
    Private darPrv As SqlClient.SqlDataReader
    Private dasPrv As DataSet
    Private strPrv As String

    Private dapClientes As SqlClient.SqlDataAdapter
    Private cmdClientes As SqlClient.SqlCommand
    Private darClientes As SqlClient.SqlDataReader
    Private dasClientes As DataSet
    Private strClientes As String

    Private dapBanSat As SqlClient.SqlDataAdapter 'Para extraer registros
    Private cmdBanSat As SqlClient.SqlCommand
    Private darBanSat As SqlClient.SqlDataReader
    Private dasBanSat As DataSet 'DataSet que se puebla con Adaptador
    Private strBanSat As String

    Private dapPol As SqlClient.SqlDataAdapter
    Private cmdPol As SqlClient.SqlCommand
    Private darPol As SqlClient.SqlDataReader
    Private strPol As String

    Private dapCat As SqlClient.SqlDataAdapter
    Private cmdCat As SqlClient.SqlCommand
    Private darCat As SqlClient.SqlDataReader
    Private dasCat As DataSet
    Private strCat As String

    Private dapBan As SqlClient.SqlDataAdapter
    Private cmdBan As SqlClient.SqlCommand
    Private darBan As SqlClient.SqlDataReader
    Private dasBan As DataSet
    Private strBan As String

    Private dapDes As SqlClient.SqlDataAdapter
    Private cmdDes As SqlClient.SqlCommand
    Private darDes As SqlClient.SqlDataReader
    Private dasDes As DataSet
    Private strDes As String

    Private dapAct As SqlClient.SqlDataAdapter
    Private dasAct As DataSet
    Private cmdAct As SqlClient.SqlCommand
    Private strAct As String
    ''' <summary>
    ''' A DataView sorts and filters its table without copying rows. Edits made through the view
    ''' change the table itself.
    ''' </summary>
    Private davAct As DataView
    Private datAct As DataTable

    Private dapCdx As SqlClient.SqlDataAdapter   'Para extraer registros
    Private cmdCdx As SqlClient.SqlCommand
    Private dasCdx As DataSet                     'DataSet que se puebla con Adaptador

    Private davCdx As DataView                      'Inagra Grid al DataView
    Private datCdx As DataTable   'Requerido para en grid aceptar DAV y DAT
    Private strCdx As String

    Private dapCdx2 As SqlClient.SqlDataAdapter   'Para extraer registros
    Private cmdCdx2 As SqlClient.SqlCommand
    Private darCdx2 As SqlClient.SqlDataReader

    Private dasCdx2 As DataSet                     'DataSet que se puebla con Adaptador

    Private davCdx2 As DataView                      'Inagra Grid al DataView
    Private datCdx2 As DataTable   'Requerido para en grid aceptar DAV y DAT
    Private strCdx2 As String

    Private dapPolPro As SqlClient.SqlDataAdapter
    Private dasPolPro As DataSet
    Private davPolPro As DataView
    Private datPolPro As DataTable
    Private strPolPro As String

    Private dapPolCdx As SqlClient.SqlDataAdapter
    Private dasPolCdx As DataSet
    Private davPolCdx As DataView
    Private datPolCdx As DataTable
    Private strPolCdx As String

    Private dapTipPol As SqlClient.SqlDataAdapter   'Para extraer registros
    Private cmdTipPol As SqlClient.SqlCommand
    Private darTipPol As SqlClient.SqlDataReader
    Private strTipPol As String

    Private dapConPol As SqlClient.SqlDataAdapter   'Para extraer registros
    Private cmdConPol As SqlClient.SqlCommand
    Private darConPol As SqlClient.SqlDataReader
    Private strConPol As String

    Private dapNivInf As SqlClient.SqlDataAdapter
    Private cmdNivInf As SqlClient.SqlCommand
    Private darNivInf As SqlClient.SqlDataReader
    Private strNivInf As String

    Private cmdNomCta As SqlClient.SqlCommand
    Private strNomCta As String
    Private strCtaM123 As String

    Private cmdNatCta As SqlClient.SqlCommand
    Private strNatCta As String
    Private strNat As String

    Private dapCuenta As SqlClient.SqlDataAdapter
    Private cmdCuenta As SqlClient.SqlCommand
    Private darCuenta As SqlClient.SqlDataReader
    Private strCuenta As String
    Private dasCuenta As DataSet
    Private davCuenta As DataView
    Private datCuenta As DataTable

    Private dapCntDot As SqlClient.SqlDataAdapter   'Para Buscar Años
    Private cmdCntDot As SqlClient.SqlCommand
    Private darCntDot As SqlClient.SqlDataReader
    Private strCntDot As String
    Private dasCntDot As DataSet
    Private davCntDot As DataView
    Private datCntDot As DataTable

    'Para tablas sin cat. en grid Fijo

    Private strDatos As String
    Private cmdDatos As SqlClient.SqlCommand
    Private dapCnt As SqlClient.SqlDataAdapter  'Para extraer registros
    Private darCnt As SqlClient.SqlDataReader
    Private cmdCnt As SqlClient.SqlCommand

    Private frmImpReporte As frmCnt_ImpReportes 'Heredar Actualizacion

    ''' <summary>
    ''' Boolean fields start False and keep their last value between operations. Each check must set
    ''' its flag on every path, or the previous check's result remains.
    ''' </summary>
    Private bolExisteRegistro As Boolean    'Validar Existencia de Registro
    Private strPrm As String
    Private strIncFolio As String              'Código de incremento de Folios
    Private cmdFolio As SqlClient.SqlCommand 'Incrementa Folio
    Private strFolio As String                 'Valor del Folio
    Private intFolio As Integer                'Valor del Folio numerico
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow
    ''' <summary>
    ''' Rows hidden by the view's RowFilter stay in the underlying table. Anything totalled from the
    ''' view skips them, while the table still holds them.
    ''' </summary>
    Private davPoliza As DataView                  'Inagra Grid al DataView

    Private strClaveParametros As String  'Para poder parametrizar los datos de conexión

    ''' <summary>
    ''' Both names are Integer, because one As clause types every name in the list. As fields rather
    ''' than locals, a loop driven by intI that calls another method using intI has its position
    ''' changed underneath it.
    ''' </summary>
    Private intI, intJ As Integer       'Contadores Auxiliares

    ''' <summary>
    ''' An array declared without a size stays Nothing until ReDim. Indexing it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private MsgErr() As String

    Private bolNuevoCdx As Boolean               'para dar de alta nuevos proveedores

    Private bolExisteCta As Boolean         'para validar cuenta

    Private bolExisteBan As Boolean         'para validar banco origen

    ''' <summary>
    ''' InStr is 1-based and returns 0 when the text is not found, so 0 means absent rather than the
    ''' first position. For example, InStr("ABC", "B") gives 2.
    ''' </summary>
    Private intReg As Integer               'Para recibir lo que regrese Instr
    Private intAut As Integer               'Es para Autonumerico
    Private strFechaG As String
    Private strTem As String
    Private strCtaContab As String
    Private strCtaContabAnt As String
    Private strClave As String
    Private strDesc As String
    Private strConc As String
    Private strClavePol As String
    Private strPoliza As String
    Private strCta As String
    Private bolExisteTipPol As Boolean
    Private bolExisteCnt As Boolean
    Private bolExisteNivInf As Boolean
    Private bolExisteConPol As Boolean
    Private bolExistePol As Boolean
    Private bolExisteBanSat As Boolean

    Private intNum As Integer               'Autonumerico de Gto o Ingreso
    Private intFol As Integer               'para validar folios
    Private intPol As Integer               'para validar folios

    ''' <summary>
    ''' Decimal keeps base-10 amounts exact, so sums of cents do not drift as they would with
    ''' Double. Exceeding its range throws OverflowException instead of wrapping.
    ''' </summary>
    Private decDebe As Decimal              'Para sumar las partidas de grid
    Private decHaber As Decimal
    Private decDif As Decimal
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decTem As Decimal
    Private decTot As Decimal

    Private strNum As String                'para sacar el numero de folio
    Private strCA As String
    Private strNomMes As String

    Private strI As String   'para incrementar zero
    Private strTip As String
    Private strLoc As String
    Private strTipAct As String
    Private strCvePol As String
    Private strCveCat As String
    Private strDesCat As String

    Private strFiltro As String
    Private strFilLoc As String
    Private strFilTip As String

    Private intMaxOpc As Integer
    ''' <summary>
    ''' This stays Nothing until ReDim. The bound is inclusive, so ReDim ctrlMenu(3) gives 4
    ''' elements, indexes 0 to 3.
    ''' </summary>
    Private ctrlMenu() As MenuItem

    ''' <summary>
    ''' The same as ctrlMenu: it is Nothing until ReDim, with an inclusive upper bound.
    ''' </summary>
    Private ctrlMenuTs() As ToolStripMenuItem
    Private ctrlMenuTs2() As ToolStripMenuItem

    Private strClaveInt As String = "01"
    Private intVec As Integer
    Private intMensaje As Integer
    ''' <summary>
    ''' Typed Object, so it holds whatever is assigned to it, and member access on it resolves only
    ''' at run time.
    ''' </summary>
    Private Respuesta As Object
    Private datTabla As DataTable

    Private strMsgCom As String 'Para ventana de Captura Compras
    Private strMsgFac As String 'Para ventana de Captura facturación 
    Private strMsgCtoVta As String 'Para ventana de Captura ctos por venta

    Private strDirUti As String     'Para buscar directorios
    Private strPathDocs As String
    Private strPathArchErr As String

    Private intLen As Integer
    Private intAlm As Integer
    ''' <summary>
    ''' The same rule applies here: both are Integer, and as shared fields they must not drive two
    ''' loops that are running at once.
    ''' </summary>
    Private intIr, intJr As Integer
    Private intSegundos As Integer  'Para medir tiempo de espera
    Private strRota As String       'Para el Mensaje de Espera
    Private claRegSeg As claseRegistraSeguridad

    Private strCve As String            'Clave Activo
    Private intMax As Integer           'Para poner Ceros a la derecha
    Private intCan As Integer           'Para poner Ceros a la izquierda

    Private intAno As Integer
    Private intMov As Integer           'Es la Operación
    Private intBco As Integer           'Saca error de banco Destino
    Private intOpc As Integer           'Saca error de Opciones
    Private decPes As Decimal           'Tomar los picos del Activo
    Private decDls As Decimal           'Tomar los picos del Activo
    Private decTotTot As Decimal        'Para sumar SubTotales
    Private decSubTot As Decimal        'Para sumar subtotales
    Private depAcumAnt As Decimal       'Acum anterior
    Private decDepAcum As Decimal       'Para Depreciación Contable acumulada
    Private decDepCnt As Decimal        'Depreciación Contable
    Private decInpcAdq As Decimal       'inpc de Adquisición
    Private decInpcAct As Decimal       'inpc actual
    Private decFactor As Decimal        'Factor de ajuste
    Private decDepFis As Decimal        'Depreciación fiscal
    Private decInpc As Decimal          'Guarda INPC de Act para sacar Fact

    ''' <summary>
    ''' A Date field starts at Date.MinValue (1/1/0001), not Nothing. Comparing it to Nothing
    ''' matches that default, which is how an unassigned date can be detected.
    ''' </summary>
    Private datFecAdq As Date          'Fecha de Adquisición

    Private strCveMes As String             'Mes
    Private strCveAno As String             'Ejercicio

    Private strMes As String                'Para sacar mes
    Private strAno As String                'Para sacar Ejercicio

    Private strSdi As String                'Para sacar Saldo de INPC Inicial
    Private strStaAct As String             'Para sacar Status del Activo
    Private strFecBaj As String             'Para sacar Fecha de Baja
    Private strFecDep As String             'Para sacar Fecha de Alta Dep
    Private strFecAdq As String             'Para sacar Fecha de Adquisición
    Private strTraSat As String             'Para sacar tabla al sat de Clasificación
    Private strDescPol As String            'Para sacar partida doble
    Private decPdep As Decimal              'Porcentaje de Depreciación del Activo
    Private decPreCom As Decimal            'Precio Compra del Activo
    Private decDepMes As Decimal            'Para guardar la depreciación mensual
    Private decDepAnt As Decimal            'Para guardar la depreciación Anterior
    Private decPorDep As Decimal            'Es el porcentaje de Derecho Inmov
    Private decPdepInm As Decimal           'Es el porcentaje de Depr al Inmov
    Private decTotFac As Decimal

    Private datFecDep As Date               'Para sacar Fecha de Alta Dep
    Private datFecBaj As Date               'Para sacar Fecha de Baja
    Private datFecDepTot As Date            'Para sacar Fecha de Alta Dep Tot
    Private datFecDepAnt As Date            'Para sacar Fecha de Alta Dep Anterior 
    Private intMesesAdep As Integer         'Guarda Mes de Alta Dep de Inmov
    Private intMesesAdepTot As Integer      'Guarda Mes de Alta Dep de Inmov
    Private intMesesDif As Integer          'Para sacar meses origen al Act Dep
    Private intMesesPorDep As Integer       'Es la dif de meses para porcentaje
    Private intMes As Integer               'Guarda Mes de Inicio
    Private intStaDepInm As Integer         'Guarda Inmovilizado a Depreciar
    Private intMeses As Integer             'Guarda Meses entre fechas
    Private intMesesAdepAnt As Integer      'Guarda Mes de Alta Dep de Inmov Ant
    Private intIndex As Integer             'Guarda indice de ctrl DatGrid

    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when a file is chosen. On Cancel, FileName keeps its
    ''' previous value.
    ''' </summary>
    Private opfExplorador As OpenFileDialog
    ''' <summary>
    ''' An open Stream holds the file handle until it is closed or disposed.
    ''' </summary>
    Private stmRuta As Stream
    Private strTxt As String
    Private strLinea As String              'Para leer linea de archivo
    Private strLinea2 As String              'Para leer linea de archivo
    Private strArch As String               'Para recibir el archivo
    Private strCaContab As String              'Para ver si el concepto es de caj, bancos o ninguno
    Private strMov As String                'Guardara mov a analizar
    Private strMsgErr As String             'Para ver Errores
    Private strRef As String                'Para ver Referencia
    Private strRep As String                'Para asignar caracter especial
    Private strPf As String                 'Para Pedir Archivo
    Private strTp As String               'Para ver Tipos de Poliza y Concepto
    Private strPeriodo As String            'Guardara 1 si es el 1ro de cada mes

    Private intKont As Integer               'Para validar Archivos Vacios
    Private intErr As Integer                'Para validar errores
    Private intKP As Integer             'Para contar las pólizas del día x
    Private intKM As Integer                'Para contar los Movimientos del día x
    Private intRegPolAnt As Integer         'Para Validar registros de poliza

    Private bolArchPol As Boolean
    Private bolErr As Boolean
    Private bolErrLinea As Boolean
    Private bolPriPol As Boolean
    Private bolImpPol As Boolean            'Para mostrar si ya se imprimio un reporte
    Private bolPol As Boolean               'Para la existencia de pólizas
    Private bolFolFis As Boolean            'Para validar los folios fiscales

    Private bolAsig As Boolean            'Para validar cuentas no asignadas
    Private bolExisteCat As Boolean       'Para validar existencia en catálogos

    Private bolUuid As Boolean             'Para validar si hay UUID
    Private bolModUuid As Boolean          'Para validar si se modifica un UUID

    Private bolRegCdx As Boolean           'Para ver si quiere seleccionar al alta

    ''' <summary>
    ''' Like the other Date fields, this holds Date.MinValue until it is assigned.
    ''' </summary>
    Private datFec As Date                  'Fecha abierta

    ''' <summary>
    ''' A Process object holds an operating system handle until it is disposed. Disposing it does
    ''' not end the program it launched.
    ''' </summary>
    Private proLoc As System.Diagnostics.Process 'para abrir archivo


    ''' <summary>
    ''' A balanced entry has equal debit and credit totals. For example, debits of 1,500.00 against
    ''' credits of 1,450.00 leave 50.00 unbalanced.
    ''' </summary>
    Private decTotDeb As Decimal            'Para total debe
    Private decTotHab As Decimal            'Para total haber
    Private decTc As Decimal                'Tipo de cambio


    ''' <summary>
    ''' A UUID in canonical text form is 36 characters: 32 hex digits in 8-4-4-4-12 groups separated
    ''' by hyphens.
    ''' </summary>
    Private strUuid As String           'Uuid
    ''' <summary>
    ''' Both paths are String, since the As clause covers the whole list.
    ''' </summary>
    Private strPathCfdCom, strPathCfdVta As String 'Para Cfd com y vta
    Private strPathCfd As String           'Para Cfd
    Private strDir As String               'Para validat dirs
    Private strFolX As String              'Para validat dirs
    Private strArchX As String             'Para validat dirs
    Private strFile As String              'Para validat dirs
    Private strFue As String               'Para reportes de solo lectura
    Private strDesX As String               'Para descripcion de cuentas

    Private strMetPag As String             'Para Metodo de pago
    Private strNalExt As String             'Para nacionalidad
    ''' <summary>
    ''' All three are String, because the single As clause applies to each name.
    ''' </summary>
    Private strCveBan, strNomBan, strCtaBan As String
    Private strMonCat As String
    Private strStaUuid As String
    ''' <summary>
    ''' A Mexican RFC has 12 characters for legal entities and 13 for individuals.
    ''' </summary>
    Private strRfc As String

    Private strMesOpeAnt As String          'Para mes Anterior
    ''' <summary>
    ''' Both are String.
    ''' </summary>
    Private strDesPol, strDob As String
    Private decImp As Decimal
    Private intMesX As Int32
    Private decSumDeb As Decimal
    Private decSumHab As Decimal
    Private decSumDif As Decimal
#Region " Código generado por el Diseñador de Windows Forms "


    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new object to one of
    ''' these fields detaches the handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' ToolBarButton.ImageIndex refers to images in this list by position. Inserting or reordering
    ''' images changes the toolbar icons.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents btbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaSep4 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' The ToolBar raises a single ButtonClick event for every button, and handlers tell the
    ''' buttons apart through e.Button. Replacing a button object changes which comparison matches
    ''' it.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' A DataGrid applies a table style only when the style's MappingName matches the name of the
    ''' bound list. Otherwise the grid shows default columns.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cantidad As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unitario As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveConcepto As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescripcionConcepto As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents NuevaPoliza As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnModificar As System.Windows.Forms.Button
    ''' <summary>
    ''' Value carries the time of day as well as the date. Comparisons with stored dates need .Date
    ''' to drop it.
    ''' </summary>
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblMes As System.Windows.Forms.Label
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fraCta As System.Windows.Forms.GroupBox
    Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
    Friend WithEvents chkPoliza As System.Windows.Forms.CheckBox
    Friend WithEvents txtDebe As System.Windows.Forms.TextBox
    Friend WithEvents txtHaber As System.Windows.Forms.TextBox
    Friend WithEvents lblHaber As System.Windows.Forms.Label
    Friend WithEvents lblDebe As System.Windows.Forms.Label
    Friend WithEvents lblFolio As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents txtConc As System.Windows.Forms.TextBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents cmnuTip As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConTipPol As System.Windows.Forms.MenuItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmnuCatCta As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCta As System.Windows.Forms.MenuItem
    Friend WithEvents lblMayor As System.Windows.Forms.Label
    Friend WithEvents ConTipPol As System.Windows.Forms.ToolBarButton
    Friend WithEvents AltaTipPol As System.Windows.Forms.ToolBarButton
    Friend WithEvents ConCtas As System.Windows.Forms.ToolBarButton
    Friend WithEvents AltaCtas As System.Windows.Forms.ToolBarButton
    Friend WithEvents ConConc As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents BorrarConc As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents CancMov As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton16 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton17 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton18 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton20 As System.Windows.Forms.ToolBarButton
    Friend WithEvents AltaConc As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblSub1 As System.Windows.Forms.Label
    Friend WithEvents lblSub2 As System.Windows.Forms.Label
    Friend WithEvents Cuenta As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Concepto As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PicLogoF As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread. Handlers can update controls directly,
    ''' but a slow handler freezes the form.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents txtRef As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Referencia As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents mncModPol As System.Windows.Forms.MenuItem
    Friend WithEvents mncModMes As System.Windows.Forms.MenuItem
    Friend WithEvents mncBorPol As System.Windows.Forms.MenuItem
    Friend WithEvents CtaAjuste As System.Windows.Forms.ToolBarButton
    Friend WithEvents mncPolPro As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mncDupPol As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGenPolVtaDia As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDif As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGenPolCtoVta As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGenPolCom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGenPolFac As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltConPol As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuBalComp As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuUnaPol As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRelAux As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMovCta As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton44 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BalComp As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton46 As System.Windows.Forms.ToolBarButton
    Friend WithEvents UnaPol As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton48 As System.Windows.Forms.ToolBarButton
    Friend WithEvents RelAux As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton50 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MovCta As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton45 As System.Windows.Forms.ToolBarButton
    Friend WithEvents AuxTodCat As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuAuxTodCat As System.Windows.Forms.MenuItem
    Friend WithEvents cmbCta As System.Windows.Forms.ComboBox
    Friend WithEvents DiotCompra As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGenPolDep As System.Windows.Forms.MenuItem
    Friend WithEvents chkDepA As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnImpTxt As System.Windows.Forms.MenuItem
    Friend WithEvents fraPeriodo As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbPer As System.Windows.Forms.ComboBox
    Friend WithEvents fraCamposSat As System.Windows.Forms.GroupBox
    Friend WithEvents txtUuid As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblRfcBenef As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtNomBenef As System.Windows.Forms.TextBox
    Friend WithEvents txtRfcBenef As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmsConBanOri As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsBancosOrigen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAltaBancos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsConPrv As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuConPrv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAltPrv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton19 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton21 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton22 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton23 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Registrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtConcPol As System.Windows.Forms.TextBox
    Friend WithEvents cmsConConcPol As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConConcPol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsConConcMov As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConConcMov As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsConsFolFis As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarFolioFiscalUUIDCFDIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtMon As System.Windows.Forms.TextBox
    Friend WithEvents cmnuCatMon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarCatalogoDeMonedasSATToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtTc As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtMetPag As System.Windows.Forms.TextBox
    Friend WithEvents cmnuMetPag As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarCatálogoMétodosDePagoSATToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtBanOriSat As System.Windows.Forms.TextBox
    Friend WithEvents lblNomBanDes As System.Windows.Forms.Label
    Friend WithEvents txtCtaDes As System.Windows.Forms.TextBox
    Friend WithEvents txtCtaOri As System.Windows.Forms.TextBox
    Friend WithEvents txtBanDesSat As System.Windows.Forms.TextBox
    Friend WithEvents lblNomBanOri As System.Windows.Forms.Label
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents txtOri As System.Windows.Forms.TextBox
    Friend WithEvents cmsConBanSatOri As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnConBanSatDes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsConBanDes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsConBanSatDes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsConRfc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UuidCdx As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcCdx As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents aTcCdx As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblE As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton24 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton25 As System.Windows.Forms.ToolBarButton
    Friend WithEvents VerifXml As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton26 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolBarButton27 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Uuid As System.Windows.Forms.ToolBarButton
    Friend WithEvents DiotPagos As System.Windows.Forms.ToolBarButton
#End Region

End Class
End Namespace
