' Wraps the embedded Crystal report cyrPolPro.rpt in a typed ReportClass and adds a component that
' supplies new instances to the ICachedReport caching interface. The report class names its
' resource and exposes its sections and its one parameter by position.
' CachedcyrPolPro.CreateReport builds a new cyrPolPro on each call and passes along its own Site.
' Its other members return fixed cache settings and discard anything assigned to them.
Imports System.ComponentModel
Imports CrystalDecisions.ReportSource

Namespace TeldeLio
Public Class cyrPolPro
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' The getter is constant and the setter drops its value, so callers cannot point this class at
    ''' a different report file.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrPolPro.rpt"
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
    ''' Namespace-qualified form of ResourceName; the two literals must be changed together if the
    ''' report or namespace is renamed.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "TeldeLio.cyrPolPro.rpt"
        End Get
        Set(ByVal value As String)
            '  Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Sections are read by position (Section1 to Section5 map to indices 0 to 4), not by name, so
    ''' adding or reordering sections in the layout changes which section each property returns.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Read as entry 0 of ParameterFields, so this name holds only while the report keeps this
    ''' parameter first.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

End Class

''' <summary>
''' Implements ICachedReport so the Crystal caching layer can create instances of cyrPolPro; as a
''' Component it can also be placed on a designer surface.
''' </summary>
<Global.System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrPolPro
    Inherits Component
    Implements ICachedReport

    Public Overridable Overloads Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As New cyrPolPro
        ' Copying Site puts the new report in the same container context as this component; Site
        ' is Nothing when the component was created in code rather than sited.
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' Ignores the request and always returns Nothing, so no custom cache key is supplied.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
        Return key
    End Function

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

    ''' <summary>
    ''' Always reports the library's default timeout; the empty setter discards any other value.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

End Class

End Namespace
