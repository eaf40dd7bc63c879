Namespace TeldeLio
Partial Public Class frmCnt_ManModPol
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Runs InitializeComponent before creating the data objects, so the designer's controls exist
    ''' first. The objects created after it are never added to components, so Dispose does not
    ''' release them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The form's own objects, created here as the sibling forms create theirs.
        cnnBDOpe = New SqlClient.SqlConnection
        ' Each lookup has its own connection. For example, Leer_Cli and Leer_Prv open cnnBDOpe,
        ' Leer_Catalogo opens cnnBDCntCat, and the Closed handler closes cnnBDCnt.
        cnnBDCnt = New SqlClient.SqlConnection
        cnnBDCntCat = New SqlClient.SqlConnection
        cnnBDCntSat = New SqlClient.SqlConnection
        cnnBDCnt2 = New SqlClient.SqlConnection
        cnnBDCntPol = New SqlClient.SqlConnection
        cnnBDCntNomCta = New SqlClient.SqlConnection
        cnnBDCntCdx = New SqlClient.SqlConnection
        ' The Leer methods give these adapters a new SelectCommand and dispose them in their
        ' Finally blocks.
        dapBanSat = New SqlClient.SqlDataAdapter
        dapBan = New SqlClient.SqlDataAdapter
        dapCat = New SqlClient.SqlDataAdapter
        dapCdx = New SqlClient.SqlDataAdapter
        dapCdx2 = New SqlClient.SqlDataAdapter
        dapTipPol = New SqlClient.SqlDataAdapter
        dapConPol = New SqlClient.SqlDataAdapter
        dapClientes = New SqlClient.SqlDataAdapter
        dapPrv = New SqlClient.SqlDataAdapter
        dapNivInf = New SqlClient.SqlDataAdapter
        dapCuenta = New SqlClient.SqlDataAdapter
        dapCnt = New SqlClient.SqlDataAdapter
        cmdBanSat = New SqlClient.SqlCommand
        cmdBan = New SqlClient.SqlCommand
        cmdCat = New SqlClient.SqlCommand
        cmdPol = New SqlClient.SqlCommand
        cmdCdx = New SqlClient.SqlCommand
        cmdCdx2 = New SqlClient.SqlCommand
        cmdTipPol = New SqlClient.SqlCommand
        cmdConPol = New SqlClient.SqlCommand
        cmdClientes = New SqlClient.SqlCommand
        cmdPrv = New SqlClient.SqlCommand
        cmdNivInf = New SqlClient.SqlCommand
        cmdCuenta = New SqlClient.SqlCommand
        cmdNomCta = New SqlClient.SqlCommand
        cmdCnt = New SqlClient.SqlCommand
        dasCdx = New DataSet
        davCdx = New DataView
        datCdx = New DataTable
        claExhibeLogo = New claseExhibeLogo
        frmImpReporte = New frmCnt_ImpReportes
        ' With an upper bound of 10, MsgErr gets eleven elements, indexed 0 to 10.
        ReDim MsgErr(10)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, so components is released only then,
        ' while MyBase.Dispose runs in both cases.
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
