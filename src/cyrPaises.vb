Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace TeldeLio
'''<summary>
'''Summary description for cyrPaises.
'''</summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcyrPaises
    Inherits System.ComponentModel.Component
    Implements ICachedReport

    ''' <summary>
    ''' Each call returns a fresh cyrPaises carrying this component's Site. The caller owns the
    ''' returned instance.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As cyrPaises = New cyrPaises
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' This is fixed at True. The incoming value is ignored, so opting out of caching takes an
    ''' override.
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
    ''' This is fixed at False, so logon details are not shared across cached instances.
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
    ''' This always returns the shared default timeout, no matter what is assigned.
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
''' Typed wrapper over the embedded cyrPaises.rpt. The sections and the single parameter are taken
''' by index, so the layout file's ordering is what these accessors rely on.
''' </summary>
Public Class cyrPaises
    Inherits ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "cyrPaises.rpt"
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
    ''' This has to match the root namespace plus ResourceName, because that is the name the
    ''' embedded layout is found under. Keep the two in step when renaming.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "TeldeLio.cyrPaises.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' These accessors are hidden from the property grid and from designer serialization. Section1
    ''' through Section5 map to indices 0 through 4 in order.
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

    ''' <summary>
    ''' This report exposes one parameter, at index 0. Any parameter added ahead of it in the layout
    ''' would shift this accessor onto the wrong field.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

End Class
End Namespace
