' Declares the instance state and designer-created control references of a Windows Forms window
' that carries a classic MainMenu, a StatusBar with panels, toolbar buttons, timers, labels and
' picture boxes. Because the class is Partial, these declarations merge at compile time with the
' rest of the class in the TeldeLio namespace, and its methods share these fields as one mutable
' state that lives as long as the form instance. The SqlDataReader, StreamReader and StreamWriter
' fields can hold open resources across calls, so the code that opens one must close it before
' that connection or file is used again. The imports bring in ZipForge compression, file I/O, SQL
' Server client and Windows registry types.
Imports ComponentAce.Compression.ZipForge
Imports System.IO

Imports System.Data.SqlClient
Imports Microsoft.Win32

Namespace TeldeLio
Partial Public Class frmCnt_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Dim strRegCnt As RegistroCnt

    ''' <summary>
    ''' A Dim in a class body declares a Private instance field, so each open instance of this form
    ''' has its own copy. A String field starts as Nothing and stays so until some method assigns
    ''' it.
    ''' </summary>
    Dim strcnnBDCnt As String
    Dim strCiudades As String
    Dim windir As String
    Dim strBDCnt As String
    Dim strDir As String
    ''' <summary>
    ''' A SqlDataReader keeps its connection busy until it is closed. Unless the connection string
    ''' enables multiple active result sets, running another command on the same connection while
    ''' any reader field is still open throws an InvalidOperationException. Keeping readers in
    ''' fields also means one left open by an earlier call is still open in the next.
    ''' </summary>
    Dim darCnt As SqlDataReader
    Dim strCnt As String
    Dim darPdv As SqlDataReader
    Dim strPdv As String
    Dim darRfc As SqlDataReader
    Dim strRfcx As String
    Dim darCta As SqlDataReader
    Dim strCta As String
    Dim darPol As SqlDataReader
    Dim strPol As String
    Dim darCaj As SqlDataReader
    Dim strCaj As String
    Dim strCdx As String
    Dim strRes As String
    Dim darVersion As SqlDataReader
    Dim strVersion As String
    Dim strVector As String
    Dim strVectorZero As String
    ''' <summary>
    ''' Integer fields start at 0 and are never reset automatically between calls. A counter such as
    ''' this keeps the value left by the previous method that used it unless the next user sets it
    ''' to 0 first.
    ''' </summary>
    Dim intVer As Integer
    Dim intKont As Integer
    Dim darParametros As SqlDataReader
    Dim strParametros As String
    Dim darPrm As SqlDataReader
    Dim strPrm As String
    Dim strOpciones As String
    Dim strNombre As String
    Dim strVectorOpciones As String
    Dim strKey As String
    Dim darTemp As SqlDataReader
    Dim strAnos As String
    Dim strClaveAnos As String
    Dim strDatos As String
    Dim strSum As String
    Dim strRota As String
    ''' <summary>
    ''' Boolean fields start as False, so reading any of these flags before a method sets it yields
    ''' False rather than an error.
    ''' </summary>
    Dim bolExisteRegistro As Boolean
    Dim bolAutorizaLicencia As Boolean
    Dim bolAutorizafecha As Boolean
    Dim bolError As Boolean
    Dim bolVersionAut As Boolean
    Dim bolErrLicPc As Boolean
    Dim strClaveLicencia As String
    Dim strVectorAnos As String
    Dim strUsuarioSistema As String
    Dim strManual As String
    Dim strRegistroLicencia As RegistroLicencia
    Dim strLicenciaTemporal As LicenciaTemporal
    Dim strLicencia As String
    Dim strLicenciaSS As String
    Dim strNombreFiscalSS As String
    Dim strCodigoSS As String
    Dim strClaveSS As String
    Dim strAutorizacionesSS As String
    Dim strStatusPruebaSS As String
    Dim strFechaPruebaSS As String
    Dim strNumeroAutSS As String
    Dim strNumeroStaSS As String
    Dim intJ As Integer
    Dim intI As Integer
    Dim intOpc As Integer
    Dim intVerOpe As Integer
    ''' <summary>
    ''' An Object field accepts any value, and value types stored in it are boxed. Calling members
    ''' on it resolves them at run time only when Option Strict is Off; with Option Strict On such
    ''' calls do not compile.
    ''' </summary>
    Dim Respuesta As Object
    Dim strUrl As String
    Dim strPF As String
    Dim strPathWget As String
    Dim str1 As String
    Dim str2 As String
    Dim strPathCalc As String
    Dim strRegistro As String
    Dim strServidor As String
    Dim staCnx As String
    Dim strPath As String
    Dim staCnxCxp As String
    Dim RegSvr As RegistroServidor
    Dim bolExisteLicPc As Boolean
    Dim strSelCarp As String
    Dim strSistema As String
    Dim strArchivo As String
    Dim strMensaje As String
    Dim strArch As String
    Dim strTem As String
    Dim strVerSO As String
    ''' <summary>
    ''' Decimal arithmetic is exact for base-10 fractions, so summing 0.10 and 0.20 gives exactly
    ''' 0.30. The same sum in Double gives 0.30000000000000004, which would break an equality test
    ''' between two totals.
    ''' </summary>
    Dim decSum As Decimal
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decIng As Decimal
    Dim decEgr As Decimal
    Dim decRes As Decimal
    ''' <summary>
    ''' A DataRow field is Nothing until assigned. Reading a column through it before assignment
    ''' throws a NullReferenceException.
    ''' </summary>
    Dim dr1 As DataRow
    Dim strCveCta As String
    Dim strCvePol As String
    Dim strDesCta As String
    Dim strDesPol As String
    Dim strMesPol As String
    Dim strTipPol As String
    Dim strPolAnt As String
    Dim strNomCta As String
    Dim strCnx As String
    ''' <summary>
    ''' Date is a value type, so this field starts at Date.MinValue rather than Nothing. Assigning
    ''' Nothing to it also yields Date.MinValue, so a test for "not set" has to compare against that
    ''' value.
    ''' </summary>
    Dim datFecPol As Date
    Dim bolCta As Boolean
    Dim bolPol As Boolean
    Dim intCon As Integer
    Dim strRegTem As RegistroTem
    Dim ExisteCarpeta As Boolean
    Dim strPathSsDat As String
    ''' <summary>
    ''' StreamWriter buffers its output, so text written through the writer field reaches the file
    ''' only after Flush, Close or Dispose. Both stream fields also hold a file handle until closed,
    ''' which can block other opens of the same path.
    ''' </summary>
    Dim objStreamReader As StreamReader
    Dim objDesencriptado As Object
    Dim objStreamWriter As StreamWriter
    Dim objEncriptado As Object
    Dim strCnnBDAut As String
    Dim darLic As SqlDataReader
    Dim strLic As String
    Dim strAutSs As String
    Dim strActSft As String
    Dim strFue As String
    Dim strDes As String
    Dim strDoc As String
    Dim strLinea As String
    Dim strSft As String
    Dim strVerSft As String
    Dim strVerFecPc As String
    Dim strVerFecSs As String
    Dim strVerNumPc As String
    Dim strVerNumSs As String
    Dim strPrg As String
    Dim strVerAut As String
    Dim StrCveLicZalvirio As String
    Dim strCveLicPc As String
    Dim strNumSis As String
    Dim strCve As String
    Dim strMsg As String
    Dim strVectorOpe As String
    Dim strRfc As String
    Dim datVerAut As Date
    Dim intSis As Integer
    Dim bolExisteLic As Boolean
    Dim bolExisteFac As Boolean
    Dim strSvrSqlCnx As String
    Dim strSqlServer As String
    Dim strSsFs As String
    Dim strSsLoc As String
    Dim strMsgLog As String
    Dim bolExisteUso As Boolean
    Dim intPol As Integer
    Dim datFecha As Date
    Dim strFechaBk As String
    Dim strBKaaaammdd As String
    Dim strBKmmddaaaa As String
    Dim strFechag As String
    Dim strZip As String
    Dim strCnnBDm As String
    Dim strCnnBD As String
    Dim strlicBd As String
    Dim strVecLic As String
    Dim strLinea2 As String
    Dim strLicCnt As String
    Dim strLicCxp As String
    Dim strSvrCnt As String
    Dim strSvrCxp As String

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class attach to a control's events with Handles clauses.
    ''' Assigning a new object to a WithEvents field detaches those handlers from the old object and
    ''' attaches them to the new one, so replacing a control through its field keeps its handlers.
    ''' </summary>
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' A StatusBar draws its StatusBarPanel items only when ShowPanels is True; otherwise it shows
    ''' just its own Text, and text set on the panels stays invisible.
    ''' </summary>
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' A MainMenu appears as the window's menu bar only once it is assigned to the form's Menu
    ''' property. Each MenuItem raises Click, which a handler receives through the WithEvents fields
    ''' below.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuAltas As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCat As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMantenimiento As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAcuCon As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAcercaDe As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Controls that use an ImageList pick images by index. Inserting or reordering images
    ''' therefore changes which picture every such control shows.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents PicSierra As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so its handlers
    ''' may update controls directly. Ticks never overlap. A tick that comes due while a handler is
    ''' still running is raised only after that handler returns. The timer does not tick until
    ''' Enabled is True or Start is called.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents PicLogoF As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents mnuAltCtaCon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCatCue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCatTip As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCatCen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepAux As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCenCos As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPol As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltTipPol As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepBal As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepRes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManDiaReg As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManPar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManCieAnu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConSeg As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBorSeg As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepDiaGrl As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepBalCom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPol As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltaConc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCatConPol As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManPer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManAud As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManGrl As System.Windows.Forms.MenuItem
    Friend WithEvents mnuModPol As System.Windows.Forms.MenuItem
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    ''' <summary>
    ''' One ToolTip component serves many controls through SetToolTip. Two separate ToolTip fields
    ''' allow two sets of delay and display settings to exist at once.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuPolUna As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPolDet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPolRes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRelAux As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCrearBalGrl As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCrearEdoRes As System.Windows.Forms.MenuItem
    Friend WithEvents mniModPol As System.Windows.Forms.MenuItem
    Friend WithEvents mniBorPol As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManCtaRes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepBalAut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepBalPer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepResMes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepResAnu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTipCam As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManCtaAju As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepSalDia As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCrearRepPer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltaRepPer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManPolPro As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltaPolProt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPolProt As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPers As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManDefPlu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManPolSalIni As System.Windows.Forms.MenuItem
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents mnuRepRelAux As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepMovCta As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManCancPol As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPre As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPresup As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPresupAnual As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPerAnu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManCtaDiot As System.Windows.Forms.MenuItem
    Friend WithEvents lblMsgBDCxp As System.Windows.Forms.Label
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A ToolBarButton raises no click event of its own. Clicks arrive through the ButtonClick
    ''' event of the ToolBar holding it, and the handler tells buttons apart by e.Button.
    ''' Separator-style buttons only take up space.
    ''' </summary>
    Friend WithEvents btbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Polizas As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Periodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Calculadora As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaAyuda As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Informacion As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents picNet As System.Windows.Forms.PictureBox
    Friend WithEvents mnuLibMay As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepCompAnual As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContabElec As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCatalogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBalanza As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPolizas As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
#End Region


End Class
End Namespace
