' Declares the state of a Windows Forms window and builds and releases it. The declared state
' includes a toolbar with named buttons, logo pictures, labels, an error provider, a group box and
' text boxes. It also holds many SqlConnection, SqlCommand, SqlDataAdapter, SqlDataReader,
' DataSet, DataView and DataTable fields, grouped by table per their trailing comments, plus
' string, flag and decimal working variables. The constructor runs InitializeComponent, and
' Dispose releases the designer's component container before handing off to the base form.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_AltaPresup

    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls with Handles clauses. Friend scope
    ''' makes them reachable from any code in the same assembly.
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
    ''' <summary>
    ''' An ErrorProvider shows an error icon next to whichever control it is told to flag, without
    ''' blocking input.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents fraCta As System.Windows.Forms.GroupBox
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
    Friend WithEvents LeerPresup As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtAdiMes As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtAdiAnu As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'OJOPROV
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each connection starts with no connection string, so one must be assigned before Open. A
    ''' connection with an open SqlDataReader cannot run another command, so separate connections
    ''' let reads on different tables stay open at the same time.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection 'Tabla CnCta
    Dim cnnBDCntAdi As New SqlConnection 'Tabla CnCtaAdicional
    Dim cnnBDCnt2 As New SqlConnection 'Tabla CnCta
    Dim cnnBDCntCdx As New SqlConnection 'Tabla CNctaCdx
    Dim cnnBDCec As New SqlConnection 'Tabla CnCec
    Dim cnnBDCdx As New SqlConnection 'Tabla CnCdx
    Dim cnnBDCntTrans As New SqlConnection 'Tabla CnTrans
    Dim cnnBDCntNomCta As New SqlConnection 'Tabla CnCta
    Dim cnnBDSum As New SqlConnection 'Sum
    Dim cmdSum As New SqlCommand
    Dim strSum As String

    Dim dapCuenta As New SqlDataAdapter 'Sum
    Dim cmdCuenta As New SqlCommand 'Sum
    ''' <summary>
    ''' Reader fields have no New because a SqlDataReader can only come from ExecuteReader. They
    ''' stay Nothing until a command assigns them.
    ''' </summary>
    Dim darCuenta As SqlDataReader 'Sum
    Dim dasCuenta As New DataSet 'Sum
    Dim strCuenta As String
    Dim davCuenta As New DataView 'Sum
    Dim datCuenta As New DataTable 'Sum

    Dim cmdNomCta As New SqlCommand
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim bolExisteCta As Boolean

    Dim dapNivInf As New SqlDataAdapter 'SC
    Dim cmdNivInf As New SqlCommand 'SC
    Dim darNivInf As SqlDataReader 'SC
    Dim dasNivInf As New DataSet 'SC
    Dim strNivInf As String

    Dim dapCec As New SqlDataAdapter 'SC
    Dim dasCec As New DataSet 'SC
    Dim cmdCec As New SqlCommand 'SC
    Dim strCec As String
    Dim davCec As New DataView 'SC
    Dim datCec As New DataTable 'SC
    Dim darCec As SqlDataReader 'SC

    Dim dapCdx As New SqlDataAdapter
    Dim darCdx As SqlDataReader
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim datCdx As New DataTable

    Dim dapCta As New SqlDataAdapter
    Dim darCta As SqlDataReader
    Dim cmdCta As New SqlCommand
    Dim strCta As String
    Dim dasCta As New DataSet
    Dim davCta As New DataView
    Dim datCta As New DataTable

    Dim dapCtaAdi As New SqlDataAdapter
    Dim darCtaAdi As SqlDataReader
    Dim cmdCtaAdi As New SqlCommand
    Dim strCtaAdi As String
    Dim dasCtaAdi As New DataSet
    Dim davCtaAdi As New DataView
    Dim datCtaAdi As New DataTable

    Dim dapTrans As New SqlDataAdapter
    Dim darTrans As SqlDataReader
    Dim cmdTrans As New SqlCommand
    Dim strTrans As String

    Dim bolExiste As Boolean

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    Dim bolExisteCnt As Boolean
    Dim bolExisteCntAnt As Boolean
    Dim bolExisteNivInf As Boolean
    Dim bolCdx As Boolean
    Dim bolBorrar As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim bLoad As Boolean
    Dim strTemporal As String

    ''' <summary>
    ''' A VB array bound is the upper index, so this holds 11 strings, indices 0 to 10.
    ''' </summary>
    Dim MsgErr(10) As String

    Dim strClave As String
    Dim strCtaContab As String
    Dim strCtaContabAnt As String
    Dim strDesc As String
    Dim strTip As String
    Dim strNat As String
    Dim strMsg As String
    Dim strCtaContabX As String
    Dim decPreMes As Decimal
    Dim decPreAnu As Decimal

    Dim intI As Integer
    Dim intJ As Integer
    ''' <summary>
    ''' Eleven slots, indices 0 to 10, all Nothing until CheckBox references are stored in them.
    ''' </summary>
    Dim ctrlCC(10) As CheckBox

    ''' <summary>
    ''' The same limit is kept twice: as a number and as three-digit zero-padded text.
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim strCC As String
    ''' <summary>
    ''' Holds a single space, not an empty string, so comparisons against it differ from checks for
    ''' "".
    ''' </summary>
    Dim strNul As String = " "

    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCta As String
    Dim strFilBal As String
    Dim strFilRes As String
    Dim strFilMes As String
    Dim strLinea As String
    Dim strMsgError As String
    Dim strPreAnual As String
    Dim strPF As String 'Porcentaje faltante

    Dim strTxt As String
    Dim strTxt2 As String
    Dim decCar As Decimal
    Dim decAbo As Decimal
    Dim decDif As Decimal
    Dim decPor As Decimal
    Dim decSalMes As Decimal
    Dim decSalAnu As Decimal
    Dim decAdiMes As Decimal
    Dim decAdiAnu As Decimal

    Dim decEjercidoMes As Decimal 'Suma de los integrados al Presupuesto
    Dim decEjercidoAnu As Decimal 'Suma de los integrados al Presupuesto

    ''' <summary>
    ''' decMes has 13 elements (0 to 12) and decMesAdi has 14 (0 to 13), all starting at zero.
    ''' </summary>
    Dim decMes(12) As Decimal
    Dim decMesAdi(13) As Decimal
    Dim intK As Integer
    Dim intT As Integer
    ''' <summary>
    ''' A leading backslash with no drive makes the path rooted at the current drive, so the folder
    ''' it reaches depends on the process's current drive. The Process object is only constructed
    ''' here and not started.
    ''' </summary>
    Dim strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    Dim proProc As New Process

    Dim intCN As Integer
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' In VB, field initializers run right after MyBase.New, so every New field above exists before
    ''' InitializeComponent creates and wires the controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The container is disposed only on an explicit Dispose (disposing True), not during
    ''' finalization. MyBase.Dispose must still run in both cases so the form releases its own
    ''' handle.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
