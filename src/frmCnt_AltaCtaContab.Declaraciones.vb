' Declares the form's shared data-access state: a separate SqlConnection per database area and,
' per area, a command, adapter, DataSet, DataView or DataTable, plus message and checkbox arrays,
' limits, a load flag, a file dialog and a documents path. The constructor only builds the
' designer controls, and Dispose releases designer components before the base form.
Imports System.Data.SqlClient
Imports System.Math
Imports ZipForge
Namespace TeldeLio
Partial Public Class frmCnt_AltaCtaContab
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection()
    Dim cnnBDCntMon As New SqlConnection()
    Dim cnnBDCnt2 As New SqlConnection()
    Dim cnnBDCec As New SqlConnection()
    Dim cnnBDCdx As New SqlConnection()
    Dim cnnBDCntTrans As New SqlConnection()
    Dim cnnBDCntNomCta As New SqlConnection()
    Dim cnnBDCntCta As New SqlConnection()
    Dim cnnBDCnt3 As New SqlConnection() ''Este es para llenar la Catalogo_Cta_Contab

    Dim dapCuenta As New SqlDataAdapter()
    Dim cmdCuenta As New SqlCommand()
    Dim dasCuenta As New DataSet()
    Dim davCuenta As New DataView()
    Dim datCuenta As New DataTable()
    Dim cmdNomCta As New SqlCommand()

    Dim dapNivInf As New SqlDataAdapter()
    Dim cmdNivInf As New SqlCommand()
    Dim dasNivInf As New DataSet()

    Dim dapCec As New SqlDataAdapter()
    Dim dasCec As New DataSet()
    Dim cmdCec As New SqlCommand()
    Dim davCec As New DataView()
    Dim datCec As New DataTable()

    Dim dapMon As New SqlDataAdapter()
    Dim dasMon As New DataSet()
    Dim cmdMon As New SqlCommand()
    Dim davMon As New DataView()
    Dim datMon As New DataTable()

    Dim dapCdx As New SqlDataAdapter()
    Dim cmdCdx As New SqlCommand()

    Dim dapTrans As New SqlDataAdapter()
    Dim cmdTrans As New SqlCommand()

    Dim cmdDatos As New SqlCommand()

    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds 11 strings, 0 through 10.
    ''' </summary>
    Dim MsgErr(10) As String
    ''' <summary>
    ''' Holds 101 CheckBox slots, all Nothing until assigned.
    ''' </summary>
    Dim ctrlCC(100) As CheckBox
    Dim intMax As Integer = 100
    ''' <summary>
    ''' Same limit as intMax in text form; changing one does not update the other.
    ''' </summary>
    Dim strMax As String = "100"
    Dim strNul As String = " "
    Dim bLoad As Boolean = True

    Dim opfExplorador As New OpenFileDialog()

    ''' <summary>
    ''' Evaluated when the instance is created: with current directory C:\Apps, Mid gives "C:" and
    ''' the path becomes C:\SierraDocs\Contabilidad\.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Contabilidad\"
    Dim claRegSeg As New claseRegistraSeguridad

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

    End Sub

    'Form esta reemplazando a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only on explicit disposal; components stays Nothing when the designer created none.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
End Namespace
