' Declares the state of a Windows Forms form as one part of the partial class frmCnt_ManModPol. It
' has two kinds of fields. The controls (a DataGrid with its table style and columns, group boxes,
' text boxes, labels, buttons, menus, toolbar buttons and two timers) are Friend WithEvents
' fields, so handlers elsewhere in the class can bind to them with Handles clauses. The data
' fields are private and grouped under the BANCOS, CATALOGO DE CUENTAS, POLIZAS, CDX, TIPOS DE
' POLIZA, CONCEPTOS DE POLIZA, CLIENTES, PROVEEDORES and NIVEL DE INFORMACION headings, each
' repeating a SqlDataAdapter, SqlCommand, SqlDataReader, DataSet and String. Every field starts at
' its type default (Nothing, False or 0) until a member assigns it. Option Strict Off lets the
' class's code use implicit narrowing conversions and late binding.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.VisualBasic


Namespace TeldeLio
Partial Public Class frmCnt_ManModPol
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' A DataGridTableStyle applies its column styles only to the DataTable whose name matches its
    ''' MappingName, and a column shows only after it is added to the style's GridColumnStyles.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Cuenta through Referencia here, and UuidCdx, RfcCdx and TcCdx below, all share this column
    ''' type.
    ''' </summary>
    Friend WithEvents Cuenta As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Concepto As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Referencia As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRef As System.Windows.Forms.TextBox
    Friend WithEvents fraCta As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents txtDebe As System.Windows.Forms.TextBox
    Friend WithEvents txtHaber As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents txtConc As System.Windows.Forms.TextBox
    Friend WithEvents btnModificar As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents chkPoliza As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' ContextMenu fields attach through a control's ContextMenu property, while the
    ''' ContextMenuStrip fields declared further down attach through ContextMenuStrip, so each menu
    ''' must be wired through the property that matches its type.
    ''' </summary>
    Friend WithEvents cmnuCatCta As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConc As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConConc As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTip As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConTipPol As System.Windows.Forms.MenuItem
    Friend WithEvents AltaCtas As System.Windows.Forms.ToolBarButton
    Friend WithEvents ConConc As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch the form's
    ''' controls directly. It does nothing until it is enabled.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblSub2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblHaber As System.Windows.Forms.Label
    Friend WithEvents lblDebe As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton16 As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblSub1 As System.Windows.Forms.Label
    Friend WithEvents ConCtas As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFolio As System.Windows.Forms.Label
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblMes As System.Windows.Forms.Label
    Friend WithEvents lblDescPol As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Registrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmsConRfc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UuidCdx As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcCdx As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TcCdx As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuMetPag As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarCatálogoMétodosDePagoSATToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarButton21 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Uuid As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblDif As System.Windows.Forms.Label

    Dim claExhibeLogo As claseExhibeLogo


    ''' <summary>
    ''' There are nine separate connection fields. Without MARS, an open SqlDataReader keeps its
    ''' connection busy until the reader is closed, so a second command cannot run on that
    ''' connection while a reader is still open on it.
    ''' </summary>
    Dim cnnBDOpe As SqlConnection
    Dim cnnBDCnt As SqlConnection
    Dim cnnBDCntCat As SqlConnection
    Dim cnnBDCntSat As SqlConnection
    Dim cnnBDCnt2 As SqlConnection
    Dim cnnBDCntPol As SqlConnection
    Dim cnnBDCntNomCta As SqlConnection
    Dim cnnBDCntCdx As SqlConnection
    Dim cnnBDCntfolio As SqlConnection

    'BANCOS
    Dim dapBanSat As SqlDataAdapter
    Dim cmdBanSat As SqlCommand
    ''' <summary>
    ''' A reader field still refers to its last reader after use. It must be closed before its
    ''' connection runs another command or is reused.
    ''' </summary>
    Dim darBanSat As SqlDataReader
    Dim dasBanSat As DataSet
    Dim strBanSat As String

    Dim dapBan As SqlDataAdapter
    Dim cmdBan As SqlCommand
    Dim darBan As SqlDataReader
    Dim dasBan As DataSet
    Dim strBan As String

    'CATALOGO DE CUENTAS
    Dim dapCat As SqlDataAdapter
    Dim cmdCat As SqlCommand
    Dim darCat As SqlDataReader
    Dim dasCat As DataSet
    Dim strCat As String

    'POLIZAS
    Dim dapPol As SqlDataAdapter
    Dim cmdPol As SqlCommand
    Dim darPol As SqlDataReader
    Dim dasPol As DataSet
    Dim strPol As String


    'CDX
    Dim dapCdx As SqlDataAdapter
    Dim cmdCdx As SqlCommand
    Dim darCdx As SqlDataReader
    Dim dasCdx As DataSet
    ''' <summary>
    ''' A DataView sorts and filters a DataTable's rows without copying them, so edits made through
    ''' the view change the table.
    ''' </summary>
    Dim davCdx As DataView
    Dim datCdx As DataTable
    Dim strCdx As String

    ''' <summary>
    ''' The second CDX group has the same shape but separate fields, so loading one group's dataset
    ''' or view leaves the other's results untouched.
    ''' </summary>
    Dim dapCdx2 As SqlDataAdapter
    Dim cmdCdx2 As SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim dasCdx2 As DataSet
    Dim davCdx2 As DataView
    Dim datCdx2 As DataTable
    Dim strCdx2 As String

    'TIPOS DE POLIZA
    Dim dapTipPol As SqlDataAdapter
    Dim cmdTipPol As SqlCommand
    Dim darTipPol As SqlDataReader
    Dim dasTipPol As DataSet
    Dim datTipPol As DataTable
    Dim strTipPol As String

    'CONCEPTOS DE POLIZA
    Dim dapConPol As SqlDataAdapter
    Dim cmdConPol As SqlCommand
    Dim darConPol As SqlDataReader
    Dim dasConPol As DataSet
    Dim strConPol As String

    'CLIENTES
    Dim dapClientes As SqlDataAdapter
    Dim cmdClientes As SqlCommand
    Dim darClientes As SqlDataReader
    Dim dasClientes As DataSet
    Dim strClientes As String

    'PROVEEDORES
    Dim dapPrv As SqlDataAdapter
    Dim cmdPrv As SqlCommand
    Dim darPrv As SqlDataReader
    Dim dasPrv As DataSet
    Dim strPrv As String

    'NIVEL DE INFORMACION
    Dim dapNivInf As SqlDataAdapter
    Dim cmdNivInf As SqlCommand
    Dim darNivInf As SqlDataReader
    Dim dasNivInf As DataSet
    Dim strNivInf As String

    Dim dapCuenta As SqlDataAdapter
    Dim cmdCuenta As SqlCommand
    Dim darCuenta As SqlDataReader
    Dim dasCuenta As DataSet
    Dim strCuenta As String

    Dim cmdNomCta As SqlCommand
    Dim strNomCta As String
    ''' <summary>
    ''' Like the other String fields, this is Nothing until assigned, so calling an instance method
    ''' such as Trim on it first throws NullReferenceException.
    ''' </summary>
    Dim strCtaM123 As String
    Dim bolExisteCta As Boolean

    Dim strDatos As String
    Dim cmdDatos As SqlCommand
    Dim strFolio As String

    Dim dapCnt As SqlDataAdapter
    Dim darCnt As SqlDataReader
    Dim cmdCnt As SqlCommand

    Dim frmImpReporte As frmCnt_ImpReportes
    ''' <summary>
    ''' Class-level Boolean flags such as this one start False and keep their value between calls. A
    ''' member that reads one before any member sets it sees False.
    ''' </summary>
    Dim bolExisteRegistro As Boolean
    Dim strPrm As String
    Dim strClaveParametros As String
    ''' <summary>
    ''' This counter is one field shared by every member. If a loop using it calls another member
    ''' that also uses it, the inner use overwrites the loop's position.
    ''' </summary>
    Dim intI As Integer
    ''' <summary>
    ''' The array is Nothing until it is assigned or ReDim'd, so indexing it before then throws.
    ''' </summary>
    Dim MsgErr() As String
    Dim bolNuevoCdx As Boolean
    Dim bolFolFis As Boolean
    Dim bolAsig As Boolean
    Dim intReg As Integer
    Dim intMes As Integer
    Dim strFechaG As String
    Dim strArchX As String
    Dim strFue As String
    Dim strDes As String
    Dim strPathCfdCom As String
    Dim strPathCfdVta As String

    Dim strCtaContab As String
    Dim strCtaContabAnt As String
    Dim strClave As String
    Dim strDesc As String
    Dim strConc As String
    Dim strClavePol As String

    Dim bolExisteTipPol As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteNivInf As Boolean
    Dim bolExisteConPol As Boolean
    Dim bolExistePol As Boolean
    Dim bolExisteBanSat As Boolean

    ''' <summary>
    ''' Decimal keeps base-10 digits exactly. For example, 1500.00 - 1499.99 gives exactly 0.01, and
    ''' 0.10 + 0.20 equals 0.30, so equality and zero tests on these amounts behave as written,
    ''' unlike with Double.
    ''' </summary>
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDif As Decimal
    Dim decTotFac As Decimal
    Dim decTc As Decimal
    Dim strPoliza As String

    Dim strCvePol As String
    Dim strBanSatX As String
    Dim strCveSat As String
    Dim strDescPol As String
    Dim strTraSat As String
    Dim strUuid As String
    Dim strUuidAnt As String


    Dim bLoad As Boolean
    Dim strCveBan As String
    Dim strNomBan As String
    Dim strCtaBan As String
    Dim strCveCat As String
    Dim strDesCat As String
    Dim strNalExt As String
    Dim strRfc As String
    Dim strMesOpeAnt As String

    Dim bolExisteBan As Boolean

    Dim bolExisteCat As Boolean
    Dim bolUuid As Boolean
    ''' <summary>
    ''' These two counters are also class-level and shared across members, with the same overwrite
    ''' rule as intI.
    ''' </summary>
    Dim intIr As Integer
    Dim intJr As Integer

    ''' <summary>
    ''' Starts at 0 and keeps its value between calls, so any count kept in it continues across
    ''' timer ticks unless a member resets it.
    ''' </summary>
    Dim intSegundos As Integer
    Dim strRota As String
    Dim claRegSeg As claseRegistraSeguridad


End Class
End Namespace
