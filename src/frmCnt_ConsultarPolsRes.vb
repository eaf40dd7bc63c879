Imports System.IO
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_ConsultarPolsRes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer-managed container. It stays Nothing when no designer component needs it, which is
    ''' why Dispose checks it before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Private claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection '   Conexion con la Base de Datos Contabilidad empresa actual
    Dim cnnBDUuid As New SqlConnection '   Conexion con la Base de Datos Contabilidad empresa actual
    Dim cnnBDrfc As New SqlConnection '   Conexion con la Base de Datos Contabilidad empresa actual
    Dim cnnBDNom As New SqlConnection '   Conexion con la Base de Datos Nominas empresa actual
    Dim cnnBDOpe As New SqlConnection '   Conexion con la Base de Datos Operaciones de Sierra

    ''' <summary>
    ''' Each lookup has its own connection object. Unless MARS is enabled, a SqlConnection allows
    ''' only one open data reader at a time. A reader left open on one of these connections
    ''' therefore does not block commands on the others.
    ''' </summary>
    Dim cnnBDCntDes As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntPolTod As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomPue As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDNomCla As New SqlConnection
    Dim cnnBDNomGpo As New SqlConnection
    Dim cnnBDNomCiu As New SqlConnection
    Dim cnnBDNomTim As New SqlConnection
    Dim cnnBDTip As New SqlConnection '   Conexion con la Base de Datos Contabilidad empresa actual

    '-----------------------
    '   Polizas Acumuladas
    '-----------------------
    Dim dapPol As New SqlDataAdapter    '   Adaptador de la tabla Polizas
    Dim dasPol As New DataSet           '   DataSet de la tabla Polizas
    Dim cmdPol As New SqlCommand        '   Objeto Comand de la tabla Polizas
    ''' <summary>
    ''' A SqlDataReader cannot be created with New. This stays Nothing until ExecuteReader returns
    ''' one. While it is open, its connection can run no other command unless MARS is enabled. The
    ''' other reader fields follow the same rule.
    ''' </summary>
    Dim darPol As SqlDataReader         '   Objeto DataReader de la tabla Polizas
    Private strPol As String
    ''' <summary>
    ''' A DataView created without a table has Table set to Nothing. A table must be assigned before
    ''' filtering or reading rows.
    ''' </summary>
    Dim davPol As New DataView
    Dim datPol As New DataTable

    '---
    Dim dapTip As New SqlDataAdapter    '   Adaptador de la tabla Polizas
    Dim dasTip As New DataSet           '   DataSet de la tabla Polizas
    Dim cmdTip As New SqlCommand        '   Objeto Comand de la tabla Polizas
    Dim darTip As SqlDataReader         '   Objeto DataReader de la tabla Polizas
    Private strTip As String
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim davTipX As New DataView

    Dim dapRfc As New SqlDataAdapter    '   Adaptador de la tabla Polizas
    Dim dasRfc As New DataSet           '   DataSet de la tabla Polizas
    Dim darRfc As SqlDataReader         '   Objeto DataReader de la tabla Polizas
    Dim cmdRfc As New SqlCommand
    Dim davRfc As New DataView
    Private strRfcx As String

    '-----------------------
    '   CDxC o CXPv
    '-----------------------
    Dim dapCdx As New SqlDataAdapter    '   Adaptador de la tabla Polizas
    Dim dasCdx As New DataSet           '   DataSet de la tabla Polizas
    Dim cmdCdx As New SqlCommand
    Private strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable


    '-----------------------
    '   Uuid
    '-----------------------
    Dim dapUuid As New SqlDataAdapter    '   Adaptador de la tabla Polizas
    Dim dasUuid As New DataSet           '   DataSet de la tabla Polizas
    Dim cmdUuid As New SqlCommand
    Private strUuidX As String
    Dim davUuid As New DataView
    Dim datUuid As New DataTable

    '-----------------------
    '   Polizas Todad
    '-----------------------
    Dim dapPolTod As New SqlDataAdapter    '   Adaptador de la tabla Polizas
    Dim dasPolTod As New DataSet           '   DataSet de la tabla Polizas
    Dim cmdPolTod As New SqlCommand
    Private strPolTod As String
    Dim davPolTod As New DataView
    Dim datPolTod As New DataTable

    '-------------
    ' Empresas
    '-------------
    Dim dapEmp As New SqlDataAdapter 'Adaptador de la tabla nom10001
    Dim dasEmp As New DataSet 'DataSet de la tabla nom10001
    Dim cmdEmp As New SqlCommand
    Private strEmp As String
    Dim davEmp As New DataView
    Dim darEmp As SqlDataReader
    Dim datEmp As New DataTable

    Dim dapCla As New SqlDataAdapter 'Adaptador de la tabla nom10006
    Dim cmdCla As New SqlCommand
    Dim darCla As SqlDataReader 'Objeto datareader de la tabla nom10002
    Dim dasCla As New DataSet 'Dataset de la tabla nom10002
    Private strCla As String 'Variables strTmp

    '-------------
    '   Puestos
    '-------------
    Dim dapPue As New SqlDataAdapter 'Adaptador de la tabla nom10001
    Dim dasPue As New DataSet 'DataSet de la tabla nom10001
    Dim cmdPue As New SqlCommand
    Private strPue As String
    Dim davPue As New DataView
    Dim darPue As SqlDataReader
    Dim datPue As New DataTable

    '--------------
    ' Tipo de Nomina
    '--------------
    Dim dapTim As New SqlDataAdapter 'Adaptador de la tabla nom10001
    Dim dasTim As New DataSet 'DataSet de la tabla nom10001
    Dim cmdTim As New SqlCommand
    Private strTim As String
    Dim davTim As New DataView
    Dim darTim As SqlDataReader
    Dim datTim As New DataTable

    '-------------
    '   Deptos
    '-------------
    Dim dapDep As New SqlDataAdapter 'Adaptador de la tabla nom10001
    Dim dasDep As New DataSet 'DataSet de la tabla nom10001
    Dim cmdDep As New SqlCommand
    Private strDep As String
    Dim davDep As New DataView
    Dim darDep As SqlDataReader
    Dim datDep As New DataTable

    Private strDes As String 'Variables strTmp
    Dim cmdDes As New SqlCommand
    Dim dapDes As New SqlDataAdapter 'Adaptador de la tabla cat_sal_ta
    Private strDatos As String
    Dim cmdDatos As New SqlCommand

    Private strClave As String 'Variables strTmp
    Private strPoliza As String
    Private opfExplorador As New OpenFileDialog 'Se crea un control de tipo OpenFileDialog
    Private stmRuta As Stream 'Se crea un objeto stream dentro del cual se abre el archivo
    ''' <summary>
    ''' One report form is created with this form and reused. A form shown with Show and then closed
    ''' is disposed, so showing this same instance again after that fails.
    ''' </summary>
    Private frmImpCatalogo As New frmCnt_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad 'Objeto que sirve para registrar todas las acciones que se requieren auditar

    'Cadenas
    Private strFiltro, strFilNombre As String
    Private strFilMes, strTipFac, strNum, strArch, strLinea, strPF, strCtaX As String
    Private strMon As String
    'Acumuladores
    Dim decDeb, decHab, decDebx, decHabx As Decimal
    ''' <summary>
    ''' These counters live at form level, so their values carry over from one call to the next. Any
    ''' routine that uses one as a running count must reset it first.
    ''' </summary>
    Dim intReg, intI, intJ, intK, intM, intMax, intAno, intKont, intPol, intMon, intTipComp, intNac As Integer 'Contadores
    Private bLoad As Boolean = True

    Dim bolExisteDes, bolExisteFac As Boolean
    Private Respuesta As Object
    Private strTipSat As String
    Private strNumPol, strConceptoPol, strConcepto, strNumCta, strTipPol, strRef, strClaSat, strDescPol As String
    Private strBanOri, strCtaBanOri, strNomBenef, strRfcBenef, strCtaDes, strBanDes As String
    Private strUuid, strTraSat, strRfc, strArchZip, strTipSol, strNumOrd, strNumTra, strNomCta As String
    Private strMetPag, strNumFacExt, strTaxID As String
    Private strFilDif As String
    ''' <summary>
    ''' Date fields start at Date.MinValue, 1 January of year 1, until assigned, not at today's
    ''' date.
    ''' </summary>
    Private datFecPol As Date
    Dim datFec As Date
    '+++++++++++++++++++++++++++++++++++
    Private decDebe, decHaber As Decimal 'Diferencias de Debe y Haber
    Private decImp, decTc As Decimal
    '+++++++++++++++++++
    Private strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    ''' <summary>
    ''' Starts with a separator, so appending it to a root such as "C:" gives a rooted path without
    ''' adding another backslash.
    ''' </summary>
    Dim strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    Private proProc As New Process()
    Private ZipForge As New ComponentAce.Compression.ZipForge.ZipForge()

    Private strFecPol, strBanOriPol, strCtaOriPol, strBanDesPol, strCtaDesPol, strRfcBenefPol, strNomBenefCdx, strNomBenefPol, strMetPagPol, strTipCamPol As String
    Private strFechaG, strFilDia As String
    Private decTcPol As Decimal
    Private strCtaCdx, strDebCdx, strHabCdx, strRefCdx, strDesCdx, strRfcCdx, strUuidCdx, strTipCamCdx As String
    Private strRep As String
    Private proLoc As New Process

    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Private strFolNom, strPat, strMat, strNomCom, strNom, strFecUuid, strCveCla, strNomCla, strCveDep, strCvePue, strNomPue, strNomDep, strIms, strCur, strCmbBas, strFecIng, strImp, strTxt, strCA, strNumPolX As String
    Private decSuePer, decSueDia, decSueInt As Decimal
    Private datFecIng, datFec1, datFec2, datFecha As Date
    Private bolExisteEmp, bolExisteDep, bolExisteCla, bolExistePue, bolExisteTim, bolExisteUuid As Boolean
    Dim intPolX As Integer

    Private intTip, intFolio As Integer
    Private strPos, strFacturas, strFol1, strTipPolXX, strUuidXX As String

    Dim intLen, intL As Integer


    '=========================================================================================
#Region "Declaraciones de objetos"
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFecImp As System.Windows.Forms.Label
    Friend WithEvents dtpFecImp As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Field initializers, including the connections and strPathDocs, run before this body.
    ''' Controls exist only after InitializeComponent returns, so nothing may reference them before
    ''' this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Managed members are touched only when disposing is True. On the finalizer path (False) they
    ''' may already have been finalized. Only objects held in components are released here. The
    ''' connections, adapters, processes and zip component created by the field initializers must be
    ''' closed or disposed by the code that uses them. The base call comes last and must always run.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
