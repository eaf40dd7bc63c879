' Provides cyrRelAuxUno reports to a Crystal Reports caching layer, which calls CreateReport for a
' fresh report and reads the fixed caching properties. Those properties return constants and drop
' any assignment, so changing them means overriding the getter.
Option Strict Off
Option Explicit On 

Namespace TeldeLio
<System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrRelAuxUno
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Always True for this class; the empty setter means assigning False does not turn caching
    ''' off.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim createdReport As cyrRelAuxUno = New cyrRelAuxUno
        ' The report shares this component's Site, so it belongs to the same container context.
        createdReport.Site = Me.Site
        Return createdReport
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Nothing is returned whatever the request holds, so no custom cache key is offered.
        Dim key As String = Nothing
        Return key
    End Function

End Class
End Namespace
