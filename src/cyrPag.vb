Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace TeldeLio
'''<summary>
'''Summary description for cyrPag.
'''</summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcyrPag
    Inherits System.ComponentModel.Component
    Implements ICachedReport

    ''' <summary>
    ''' Each call builds a separate cyrPag and gives it this component's Site. Instances are never
    ''' reused from one call to the next.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As cyrPag = New cyrPag
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' This always returns True. The setter is a no-op, so only an override can make this report
    ''' non-cacheable.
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
    ''' This always returns False, so every cached instance holds its own database logon.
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
    ''' Any assigned timeout is dropped, and the shared default from CachedReportConstants applies.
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

''' <summary>
''' Typed wrapper over the embedded layout cyrPag.rpt. Every accessor below reads sections and
''' parameters by position, so the order inside the layout file is what this class depends on.
''' </summary>
Public Class cyrPag
    Inherits ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "cyrPag.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' This must equal the root namespace followed by ResourceName, because the embedded layout is
    ''' located under this exact name. If the .rpt file or the namespace is renamed, update both
    ''' properties together.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "TeldeLio.cyrPag.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) and Hidden keep these read-only accessors out of the property grid and out
    ''' of designer serialization. The names run one ahead of the index: Section1 is index 0, up to
    ''' Section5 at index 4.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(0))
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(1))
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(2))
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(3))
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(4))
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa As CrystalDecisions.Shared.IParameterField
        Get
            ' The layout must list NombreEmpresa as parameter 0 and Proveedor as parameter 1. If
            ' they are reordered in the .rpt without changing these indices, each accessor returns
            ' the other field.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Proveedor As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property


End Class
End Namespace
