Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace TeldeLio
'''<summary>
'''Summary description for cyrNominaTimbrada.
'''</summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcyrNominaTimbrada
    Inherits System.ComponentModel.Component
    Implements ICachedReport

    ''' <summary>
    ''' Each call returns a new cyrNominaTimbrada, so cached copies are never shared between calls.
    ''' It takes this component's Site so the report sees the same container services as its host.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As cyrNominaTimbrada = New cyrNominaTimbrada
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' This is fixed at True and the setter discards the value. To turn caching off, override this
    ''' property; assigning to it has no effect.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' This is fixed at False, so each cached instance keeps its own database logon. Assignments
    ''' are ignored.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            'do nothing
        End Set
    End Property

    ''' <summary>
    ''' This always returns the shared default timeout, whatever value is assigned.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            'do nothing
        End Set
    End Property

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String _
    Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
        'Default implementation (if this is not overridden)
        'The Key will be the ReportSource + ReportName (if its not a report object) + SelectionFormula + _
        'Parameter values + Logon Info + Identity + Roles
        ' + Division -- for enterprise only
        'If user uses another session, but with the same user credentials, then the same cache will be used.

        'For example, if the ReportName is C:\BusObj.rpt and ParameterFields contain Language{?Pm-S-Lang}; in the request,
        'Now, the key will be {C:\BusObj.rpt} + {} + {PM-S-Lang=EN}+ Actual Logon info + Identity + Role (in a string format)
        'If ReportSource is not of type Report Object or ReportDocument, key = Nothing + Key
        'If ReportSource is of type ReportObject or Reportdocument, key = (binary of the report document) +
        'ReportName + SelectionFormula + ParameterFields + DatabaseCredentials + Identity + Roles

        'To customize the Key, simply override this method and return the appropriate string.

        Return key
    End Function
End Class
End Namespace
