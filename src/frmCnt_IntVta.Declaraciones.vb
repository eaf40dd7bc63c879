' Declares the state shared by this form's methods: SQL connections with their commands, adapters,
' datasets and views, label arrays, file names and paths, decimal total arrays, a zip component
' and a process. Field initializers run when the form is built, then the constructor calls
' InitializeComponent, and Dispose releases the designer's components before the base form.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports dllActualizaBDOpe.clsActualizaBDOpe
Imports System
Imports System.ServiceModel
Imports dllInstServSierra


Namespace TeldeLio
Partial Public Class frmCnt_IntVta

	Inherits System.Windows.Forms.Form

	Dim claExhibeLogo As New claseExhibeLogo
	''' <summary>
	''' Each of these objects is created once per form and kept for the form's lifetime.
	''' </summary>
	Dim cnnBDCnt As New SqlConnection
	Dim cnnBDOpe As New SqlConnection
	Dim cnnBDSum As New SqlConnection
	Dim cnnBDPlu As New SqlConnection
	Dim cnnBDPlu2 As New SqlConnection
	Dim cnnBD As New SqlConnection
	Dim dapCnt As New SqlDataAdapter
	Dim cmdCnt As New SqlCommand
	Dim dapPlu As New SqlDataAdapter
	Dim cmdPlu As New SqlCommand
	Dim dasPlu As New DataSet
	Dim davPlu As New DataView
	Dim datPlu As New DataTable
	Dim dapPlu2 As New SqlDataAdapter
	Dim cmdPlu2 As New SqlCommand
	Dim dasPlu2 As New DataSet
	Dim davPlu2 As New DataView
	Dim datPlu2 As New DataTable
	Dim cmdSum As New SqlCommand
	Dim dapTip As New SqlDataAdapter
	Dim dasTip As New DataSet
	Dim cmdTip As New SqlCommand
	Dim davTip As New DataView
	Dim datTip As New DataTable
	Dim dapConIntVta As New SqlDataAdapter
	Dim cmdConIntVta As New SqlCommand
	Dim dasConIntVta As New DataSet
	Dim cmdDatos As New SqlCommand
	Dim MsgErr(10) As String
	''' <summary>
	''' An array declared with upper bound 55 holds 56 elements, indices 0 to 55, and intMaxCon
	''' holds that same bound.
	''' </summary>
	Dim lblTit(55) As System.Windows.Forms.Label
	Dim lblImp(55) As System.Windows.Forms.Label
	Dim lblPlu(55) As System.Windows.Forms.Label
	Dim intMaxCon As Integer = 55
	Dim PluC(55) As String
	Dim PluI(55) As Decimal
	Dim strOrder As String = "order.que"
	Dim strPosb As String = "pos-b"
	Dim strPosbxxx As String = "pos-b.xxx"
	Dim strPluToCsv As String = "PLUtoCSV.csv"
	Dim strOrder1 As String = "order1.que"
	''' <summary>
	''' Mid keeps the first two characters of the working directory at construction, so a working
	''' directory of C:\Apps gives C:\SierraDocs.
	''' </summary>
	Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
	Dim strCarpReport As String = Mid(CurDir(), 1, 2) & "\Report"
	Dim strBKmmddaaaa As String = "BKddmmaaaa.zip"
	Dim strBKmmddaa As String = "BKddmmaa.zip"
	Dim strPathPos As String = "\Pos"
	Dim strPposb As String = "ppos-b"
	Dim strRpt As String = "Rpt.txt"
	Dim decTip(5) As Decimal
	Dim decTotalLoc(9) As Decimal
	''' <summary>
	''' Bound 24 gives 25 slots, indices 0 to 24.
	''' </summary>
	Dim decTotalHor(24) As Decimal
	Dim decTotalPago(9) As Decimal
	Dim decTotalSup(8) As Decimal
	Dim decSupP(8) As Decimal
	Dim strSupT(8) As String
	Dim bolErrTransf As Boolean = False
	Dim ZipForge1 As New ComponentAce.Compression.ZipForge.ZipForge
	Dim proLoc As New Process

	Public Sub New()
		MyBase.New()
		'The Windows Form Designer requires the following call.
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' Components are disposed only on an explicit dispose, while the base Dispose always runs.
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer

End Class
End Namespace
