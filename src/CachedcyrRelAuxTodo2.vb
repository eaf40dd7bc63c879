' Lets a Crystal Reports cache obtain cyrRelAuxTodo2 reports, with CreateReport supplying the
' report itself. Caching stays enabled, logon sharing stays off and the timeout is the library
' default, because each getter returns a constant and each setter ignores its value.
Option Strict Off
Option Explicit On 

Namespace TeldeLio
''' <summary>
''' ToolboxBitmap loads report.bmp from the assembly of ExportOptions, not from this project.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrRelAuxTodo2
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport
    Public Sub New()
        MyBase.New()
    End Sub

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
        Dim createdReport As cyrRelAuxTodo2 = New cyrRelAuxTodo2
        ' The new report takes this component's Site, which places it in the same container
        ' context.
        createdReport.Site = Me.Site
        Return createdReport
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' A null key is returned for every request, so this class adds nothing to cache keys.
        Dim key As String = Nothing
        Return key
    End Function
End Class
End Namespace
