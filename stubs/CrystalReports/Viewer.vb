' Stand-in for Crystal Reports (CrystalDecisions.Windows.Forms). The viewer lays out nothing: it shows the report's
' parameter names and values in a list and its data table in a grid, inside a PageView whose first child is a TabControl.
Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly mPageView As New PageView
        Private mReportSource As Object

        Public Sub New()
            mPageView.Dock = DockStyle.Fill
            Controls.Add(mPageView)
        End Sub

        ''' <summary>
        ''' In this stub these properties only store their values and change nothing on screen. In
        ''' Crystal Reports they control the group tree, the toolbar buttons and record selection.
        ''' </summary>
        Public Property ActiveViewIndex() As Integer
        Public Property DisplayGroupTree() As Boolean
        Public Property SelectionFormula() As String
        Public Property ShowCloseButton() As Boolean
        Public Property ShowGroupTreeButton() As Boolean
        Public Property ShowRefreshButton() As Boolean
        Public Property ViewTimeSelectionFormula() As String

        Public Property ReportSource() As Object
            Get
                Return mReportSource
            End Get
            Set(ByVal value As Object)
                mReportSource = value
                mPageView.Exhibe(TryCast(value, CrystalReports.Engine.ReportDocument))
            End Set
        End Property

        ''' <summary>
        ''' Zoom does nothing in this stub. The Crystal Reports viewer changes the displayed zoom
        ''' level.
        ''' </summary>
        Public Sub Zoom(ByVal zoomLevel As Integer)
        End Sub
    End Class

    Public Class PageView
        Inherits Control

        Private ReadOnly mPestanas As New TabControl
        Private ReadOnly mPagina As New TabPage
        Private ReadOnly mParametros As New ListBox
        Private ReadOnly mRenglones As New DataGridView

        Public Sub New()
            mRenglones.Dock = DockStyle.Fill
            mRenglones.ReadOnly = True
            mRenglones.AllowUserToAddRows = False
            mParametros.Dock = DockStyle.Top
            mParametros.Height = 120
            mPagina.Controls.Add(mRenglones)
            mPagina.Controls.Add(mParametros)
            mPestanas.Dock = DockStyle.Fill
            mPestanas.TabPages.Add(mPagina)
            Controls.Add(mPestanas)
        End Sub

        Friend Sub Exhibe(ByVal rpt As CrystalReports.Engine.ReportDocument)
            mParametros.Items.Clear()
            mRenglones.DataSource = Nothing
            mPagina.Text = ""
            If rpt Is Nothing Then Return
            mPagina.Text = rpt.GetType.Name
            For Each nombre As String In rpt.Parametros.Keys
                mParametros.Items.Add(nombre & ": " & Convert.ToString(rpt.Parametros(nombre)))
            Next
            mRenglones.DataSource = rpt.Datos
        End Sub
    End Class

End Namespace
