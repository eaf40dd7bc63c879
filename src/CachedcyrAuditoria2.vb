' Exposes the cyrAuditoria2 report through the Crystal Reports caching interface, with the same
' shape as the cyrAuditoria wrapper. The cache calls CreateReport to get a new cyrAuditoria2 that
' shares this component's site. The caching properties are constants with inert setters, so
' changing them means overriding the members rather than assigning to them.
Namespace TeldeLio
''' <summary>
''' The toolbox image is loaded as the resource "report.bmp" next to the ExportOptions type.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")> _
Public Class CachedcyrAuditoria2
    Inherits System.ComponentModel.Component
    Implements Global.CrystalDecisions.ReportSource.ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each call returns a separate cyrAuditoria2, never a shared instance, and the component's
    ''' Site is carried over to it.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As cyrAuditoria2 = New cyrAuditoria2()
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String
        ' Nothing is returned on every call, so the request never affects a custom key.
        key = Nothing
        Return key
    End Function

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' The getter is fixed at True, so the report is always marked cacheable.
            Return True
        End Get
        Set(value As Boolean)
            ' do nothing.
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Fixed at False, so reports do not share database logon information.
            Return False
        End Get
        Set(value As Boolean)
            ' do nothing.
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The timeout comes from the library's DEFAULT_TIMEOUT constant, and the setter never
            ' overrides it.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value As TimeSpan)
            ' do nothing.
        End Set
    End Property

End Class
End Namespace
