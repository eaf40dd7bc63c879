' Holds the shared state of the main menu form as Public fields, so the form's own code and other
' forms holding a reference to it can reach them. The fields are helper objects, SQL Server
' connections, per-area groups of data adapter, DataSet, command and often DataView, path strings
' and fixed-size arrays. Every field is created with New or given a literal when the form is
' constructed, so none of them is Nothing at first use. The constructor then builds the designer
' controls, and Dispose releases the designer component container.
Namespace TeldeLio
Partial Public Class frmCnt_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each helper is created once per menu form instance and lives as long as that form, so every
    ''' caller reaching it through the form shares the same object.
    ''' </summary>
    Public frmMsgConecSql As New frmCnt_MsgConectSql
    Public claExhibeLogo As New claseExhibeLogo()
    Public claLicMacAdr As New claseMacAdr()
    Public claLicMacAdrVista As New claseMacAdrVista()
    Public claLeerSSkey As New claseLeerSSkey()
    '*****************Variables para los forms************

    Public frmSplash As New TeldeLio.frmCnt_Splash
    Public frmAcceso As New TeldeLio.frmCnt_Acceso
    Public frmfin As New TeldeLio.frmCnt_Fin
    Public frmAnoOperacion As New TeldeLio.frmCnt_AnoOperacion
    Public frmAcercaDe As New TeldeLio.frmCnt_AcercaDe
    Public claValFormatoFecha As New claseValidarFormatoFecha()
    Public claLicsServidor As New claseLicsServidor()
    Public InstalaLicencia As New claseInstalaLicencia()
    Public ActualizaBDCnt As New dllActualizaBDCnt.claActBDCnt
    Public ActualizaBDOpe As New dllActualizaBDOpe.claActBDOpe
    Public ActualizaSsDat As New dllActualizaSsDat.claActSsDat
    Public ActualizaSskey As New dllActualizaSsKey.claActSsKey
    Public InstServSierra As New dllInstServSierra.claInstServSierra
    Public claVersionAut As New claseVersionAutorizada


    '****************Conexiones a la base de datos BDCnt*************

    Public cnnBDCnt As New SqlClient.SqlConnection
    Public cnnBDNom As New SqlClient.SqlConnection
    Public cnnBDAct As New SqlClient.SqlConnection
    Public cnnBDCntCta As New SqlClient.SqlConnection
    Public cnnBDCntPol As New SqlClient.SqlConnection
    Public cnnBDOpe As New SqlClient.SqlConnection
    Public cnnBDCxp As New SqlClient.SqlConnection
    Public cnnBDCaj As New SqlClient.SqlConnection
    Public cnnBDRfc As New SqlClient.SqlConnection
    Public cnnBDPdv As New SqlClient.SqlConnection
    Public cnnBD As New SqlClient.SqlConnection

    ''' <summary>
    ''' Each area's adapter, DataSet and command are created unlinked. The command is not attached
    ''' to the adapter or to any connection here, so that wiring must be done before a Fill.
    ''' </summary>
    Public dapCiudades As New System.Data.SqlClient.SqlDataAdapter
    Public dasCiudades As New System.Data.DataSet
    Public cmdCiudades As New System.Data.SqlClient.SqlCommand

    Public dapCnt As New System.Data.SqlClient.SqlDataAdapter
    Public dasCnt As New DataSet
    Public cmdCnt As New System.Data.SqlClient.SqlCommand
    Public davCnt As New System.Data.DataView

    Public dapPdv As New SqlClient.SqlDataAdapter
    Public dasPdv As New DataSet
    Public cmdPdv As New SqlClient.SqlCommand
    Public davPdv As New DataView


    Public dapRfc As New System.Data.SqlClient.SqlDataAdapter
    Public dasRfc As New DataSet
    Public cmdRfc As New System.Data.SqlClient.SqlCommand
    Public davRfc As New DataView

    Public dapCta As New System.Data.SqlClient.SqlDataAdapter
    Public dasCta As New DataSet
    Public cmdCta As New System.Data.SqlClient.SqlCommand
    Public davCta As New DataView

    Public dapPol As New System.Data.SqlClient.SqlDataAdapter
    Public dasPol As New DataSet
    Public cmdPol As New System.Data.SqlClient.SqlCommand
    Public davPol As New DataView

    Public dapCaj As New System.Data.SqlClient.SqlDataAdapter
    Public dasCaj As New DataSet
    Public cmdCaj As New System.Data.SqlClient.SqlCommand
    Public davCaj As New DataView
    ''' <summary>
    ''' This DataTable is standalone rather than a table inside the matching DataSet, so filling one
    ''' does not populate the other.
    ''' </summary>
    Public datCaj As New DataTable

    Public dapCdx As New System.Data.SqlClient.SqlDataAdapter
    Public dasCdx As New DataSet
    Public cmdCdx As New System.Data.SqlClient.SqlCommand
    Public davCdx As New DataView
    Public datCdx As New DataTable

    Public dapRes As New System.Data.SqlClient.SqlDataAdapter

    Public dapVersion As New SqlClient.SqlDataAdapter
    Public dasVersion As New DataSet
    Public cmdVersion As New SqlClient.SqlCommand

    Public dapParametros As New SqlClient.SqlDataAdapter
    Public dasParametros As New DataSet
    Public cmdParametros As New SqlClient.SqlCommand
    '******************Variables de conexion para Prm************************************
    Public dapPrm As New SqlClient.SqlDataAdapter
    Public dasPrm As New DataSet
    Public cmdPrm As New SqlClient.SqlCommand
    Public strPrmReg As String = "0001"

    Public dapOpciones As New SqlClient.SqlDataAdapter
    Public dasOpciones As New DataSet

    Public cnnBDSEG As New System.Data.SqlClient.SqlConnection

    'Variables de conexion para el form Traspaso e Inicio de año********************************************************************
    Public dapAnos As New SqlClient.SqlDataAdapter
    Public dasAnos As New DataSet
    Public cmdAnos As New SqlClient.SqlCommand
    Public cmdDatos As New SqlClient.SqlCommand
    Public cmdSum As New SqlClient.SqlCommand
    Public intIr As Integer = 1
    Public intJr As Integer = 1
    Public intSegundos As Integer = 30

    Public intMaxOpc As Integer = 64
    ''' <summary>
    ''' A Visual Basic array bound is the highest index, so this array holds 66 MenuItem slots,
    ''' indices 0 through 65. Every slot starts as Nothing.
    ''' </summary>
    Public ctrlMenu(65) As MenuItem
    Public strClave As String = "0001"
    Public intAA As Integer = 65

    Public proLoc As New Process
    Public strPathFs As String = "/CumbreDocumentacion/Pdf/Manuales/"
    Public strDirZalvirio As String = "\Grupo Cumbre"
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps the first two characters of the working directory at construction
    ''' time. For example, "C:\Apps\Cnt" gives "C:" and so "C:\Report". Later directory changes do
    ''' not update this value.
    ''' </summary>
    Public strCarpReport As String = Mid(CurDir(), 1, 2) & "\Report"
    Public strPathPos As String = "\Pos"


    'Declaraciones para el simulador
    Public strPathTrfCnt As String = "\TrfCnt" 'Directorio de los archivos a importar 

    Public strPathBdriveZBack As String = "\BDrive\ZBack" 'Directorio donde se guardo el respaldo del cliente
    Public strPathBdriveZBack2 As String = "\BDrive\ZBack2" 'Directorio donde se guardo el respaldo del cliente

    Public strClaveInt As String = "01"

    'declaraciones para cargar la documentacion
    Public strPathDocs As String = Mid(CurDir(), 1, 2) & "\CumbreDocs\"
    Public strManualSis As String = "Man_Contabilidad.pdf"
    Public strPathManOpe As String = "/CumbreDocumentacion/Cumbre/Manuales/Software/Operacion/"
    Public strDirUti As String = "\Utilerias Cumbre\Utilerias de Base de Datos SQL\"
    Public claValUtiKeyDoc As New claseValidaUtiKeyDoc
    Public FuncCls As New EncDecMD5()

    'Declaraciones para el manual  del usuario
    Public strNomSvr As String = "(local)"
    Public cnnBDAut As New SqlClient.SqlConnection

    Public claManUsu As New claseManualUsuario
    Public claLic As New claseLicenciamiento
    Public claLeerLicmacAdr As New claseLeerLicMacAdr


    Public dapLic As New SqlClient.SqlDataAdapter
    Public cmdLic As New SqlClient.SqlCommand
    Public strVsft As String = "vSft.dat"

    'Declaraciones Para el Comprimido con sus password
    Public strPathSis2(99) As String
    Public strPathSs(99) As String
    Public strSis(99) As String
    Public strSisX As String = "01"
    Public ZipForge1 As New ComponentAce.Compression.ZipForge.ZipForge

    ''' <summary>
    ''' Visual Basic runs the field initializers above after MyBase.New and before
    ''' InitializeComponent. Every field therefore already exists when the designer code runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Disposing is True only for an explicit Dispose call, when managed objects may still be
    ''' released. From a finalizer it is False, and only the base class cleanup runs.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
#End Region
End Class
End Namespace
