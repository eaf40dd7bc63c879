' Binds the layout embedded as TeldeLio.cyrEdoResForm.rpt to a typed ReportClass and pairs it with
' a component that produces instances for the report cache. cyrEdoResForm exposes five sections
' and a single parameter field, each fetched by position from the loaded definition.
' CachedcyrEdoResForm answers the cache's ICachedReport queries with fixed values, and builds a
' new cyrEdoResForm that carries its own Site whenever CreateReport is called.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace TeldeLio
''' <summary>
''' The class holds no fields. Every accessor reads the definition that the ReportClass base loads
''' from the resource named in FullResourceName.
''' </summary>
Public Class cyrEdoResForm
    Inherits ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    Overrides Property ResourceName() As String
        Get
            ' A literal that must match the embedded file name. The setter ignores assignments.
            Return "cyrEdoResForm.rpt"
        End Get
        Set(ByVal Value As String)
            'Do nothing
        End Set
    End Property

    Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set(ByVal Value As Boolean)
            'Do nothing
        End Set
    End Property

    Overrides Property FullResourceName() As String
        Get
            ' Must stay in step with ResourceName and with the real embedded resource. Both values
            ' are literals, so renaming the .rpt or the root namespace is not reflected here.
            Return "TeldeLio.cyrEdoResForm.rpt"
        End Get
        Set(ByVal Value As String)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Sections(0) to Sections(4) back Section1 to Section5, by position only.
    ''' </summary>
    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' The only parameter this class exposes, read at index 0. If another parameter is placed ahead
    ''' of it in the .rpt, this property returns that one instead.
    ''' </summary>
    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
End Class

''' <summary>
''' All setters below discard their values. Cache behavior can be changed only by editing the
''' getters or by overriding them, since every member is Overridable.
''' </summary>
<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedcyrEdoResForm
    Inherits Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return true
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return false
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' The library's default cache timeout; writes are ignored.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            'Do nothing
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' Builds a new instance on each call and gives it this component's Site.
        Dim rpt As cyrEdoResForm = New cyrEdoResForm
        rpt.Site = Me.Site
        Return rpt
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' Returns Nothing for every request; the request argument is not inspected.
        Dim key As String = Nothing
        Return key
    End Function
End Class
End Namespace
