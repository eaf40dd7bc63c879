' Wraps the cyrAuditoria report in a component that the Crystal Reports caching interface can use.
' CreateReport builds a new cyrAuditoria that shares this component's site, and the other members
' return fixed cache settings. Every setter throws its value away, so these settings cannot be
' changed by assignment, only by overriding the Overridable members.
Namespace TeldeLio
''' <summary>
''' The toolbox icon is the bitmap resource "report.bmp" found alongside the ExportOptions type.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")> _
Public Class CachedcyrAuditoria
    Inherits System.ComponentModel.Component
    Implements Global.CrystalDecisions.ReportSource.ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each call creates a separate cyrAuditoria instance. Copying Site gives the report the same
    ''' container context as this component.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As cyrAuditoria = New cyrAuditoria()
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String
        ' The key stays Nothing, so no customised cache key is supplied, whatever the request
        ' holds.
        key = Nothing
        Return key
    End Function

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Always True, so instances are offered to the cache.
            Return True
        End Get
        Set(value As Boolean)
            ' do nothing.
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Always False, so database logon information is not shared between cached reports.
            Return False
        End Get
        Set(value As Boolean)
            ' do nothing.
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The timeout is the library's default constant and is never adjusted here.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value As TimeSpan)
            ' do nothing.
        End Set
    End Property

End Class
End Namespace
