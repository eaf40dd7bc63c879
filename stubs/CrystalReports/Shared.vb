' Stand-in for Crystal Reports (CrystalDecisions.Shared and CrystalDecisions.ReportSource): the types the typed
' reports and their Cached* components name, without behaviour.
Namespace CrystalDecisions.Shared

    Public Interface IParameterField
    End Interface

    Public Class RequestContext
    End Class

    Public Class ExportOptions
    End Class

End Namespace

Namespace CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String
        Property IsCacheable() As Boolean
        Property ShareDBLogonInfo() As Boolean
        Property CacheTimeOut() As TimeSpan
    End Interface

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = New TimeSpan(6, 0, 0)
    End Class

End Namespace
