Imports System.Drawing.Printing
Imports System.Data.SqlClient
Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The form's own objects, created here as the sibling forms create theirs.
        cnnBDCnt = New SqlConnection
        ' Leer_Banco, Leer_Prv, Leer_Cli and Leer_BancoSat each set a ConnectionString, open the
        ' connection and dispose it in Finally, so these objects are only a starting point. Those
        ' lookups reuse cnnBDCnt, cnnBDOpe and cnnBDCntSat.
        cnnBDCnt2 = New SqlConnection
        cnnBDCntCat = New SqlConnection
        cnnBDCntSat = New SqlConnection
        cnnBDAct = New SqlConnection
        cnnBDOpe = New SqlConnection
        cnnBDCntDot = New SqlConnection
        cnnBDCntDia = New SqlConnection
        cnnBDCntPol = New SqlConnection
        cnnBDCntPolCdx = New SqlConnection
        cnnBDCntPolPro = New SqlConnection
        cnnBDCntCdx = New SqlConnection
        cnnBDCntNomCta = New SqlConnection
        cnnBDCntNatCta = New SqlConnection
        cnnBDCntfolio = New SqlConnection
        cnnBDDes = New SqlConnection
        ' dapBan, dapPrv, dapClientes and dapBanSat get a new SelectCommand on each lookup and are
        ' disposed in that lookup's Finally block.
        dapCntDia = New SqlDataAdapter
        dapPrv = New SqlDataAdapter
        dapClientes = New SqlDataAdapter
        dapBanSat = New SqlDataAdapter
        dapBan = New SqlDataAdapter
        dapDes = New SqlDataAdapter
        dapAct = New SqlDataAdapter
        dapCdx = New SqlDataAdapter
        dapCdx2 = New SqlDataAdapter
        dapPolPro = New SqlDataAdapter
        dapPolCdx = New SqlDataAdapter
        dapTipPol = New SqlDataAdapter
        dapConPol = New SqlDataAdapter
        dapNivInf = New SqlDataAdapter
        dapCuenta = New SqlDataAdapter
        dapCntDot = New SqlDataAdapter
        dapCnt = New SqlDataAdapter
        ' The lookup methods replace cmdBan, cmdPrv, cmdClientes and cmdBanSat with new commands
        ' bound to their own query text, so the instances created here are overwritten on first
        ' use.
        cmdPrv = New SqlCommand
        cmdClientes = New SqlCommand
        cmdBanSat = New SqlCommand
        cmdPol = New SqlCommand
        cmdCat = New SqlCommand
        cmdBan = New SqlCommand
        cmdDes = New SqlCommand
        cmdCdx = New SqlCommand
        cmdCdx2 = New SqlCommand
        cmdTipPol = New SqlCommand
        cmdConPol = New SqlCommand
        cmdNivInf = New SqlCommand
        cmdNomCta = New SqlCommand
        cmdNatCta = New SqlCommand
        cmdCuenta = New SqlCommand
        cmdCntDot = New SqlCommand
        cmdCnt = New SqlCommand
        cmdFolio = New SqlCommand
        cmdDatos = New SqlCommand
        dasAct = New DataSet
        dasCdx = New DataSet
        dasPolPro = New DataSet
        dasPolCdx = New DataSet
        dasCuenta = New DataSet
        davAct = New DataView
        davCdx = New DataView
        davPolPro = New DataView
        davPolCdx = New DataView
        davCuenta = New DataView
        davPoliza = New DataView
        datAct = New DataTable
        datCdx = New DataTable
        datPolPro = New DataTable
        datPolCdx = New DataTable
        datCuenta = New DataTable
        datTabla = New DataTable
        claExhibeLogo = New claseExhibeLogo
        frmImpReporte = New frmCnt_ImpReportes
        opfExplorador = New OpenFileDialog
        ' ReDim takes the upper bound, so MsgErr gets 11 slots, indexed 0 through 10.
        ReDim MsgErr(10)
        ' ctrlMenu likewise gets 16 slots, indexed 0 through 15.
        ReDim ctrlMenu(15)
        strDirUti = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
        ' Mid(CurDir(), 1, 2) keeps only the first two characters of the current directory. For
        ' "C:\Apps\Sierra" it gives "C:", so strPathDocs becomes "C:\SierraDocs\Contabilidad\".
        strPathDocs = Mid(CurDir(), 1, 2) & "\SierraDocs\Contabilidad\"
        ' This must come after strPathDocs is set, since the error file path is built from it.
        strPathArchErr = strPathDocs & "ArchivoPolErr.txt"

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is disposed only when disposing is True. The base class is disposed in either
        ' case.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
End Namespace
