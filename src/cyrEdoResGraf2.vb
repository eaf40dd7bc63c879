' Connects the chart layout embedded as TeldeLio.cyrEdoResGraf2.rpt to a typed ReportClass and to
' a component that produces its instances for the report cache. cyrEdoResGraf2 exposes five
' sections and ten parameter fields, from NombreEmpresa at index 0 to Ano at index 9. Each is read
' by position from the loaded definition, so every property depends on the parameter order kept in
' the .rpt. CachedcyrEdoResGraf2 answers the cache with fixed settings and builds a new
' cyrEdoResGraf2, sharing its Site, on each CreateReport call.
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
''' through the resource names below.
''' </summary>
Public Class cyrEdoResGraf2
    Inherits ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    Overrides Property ResourceName() As String
        Get
            ' A literal file name. The setter ignores assignments, so the name is fixed for every
            ' instance.
            Return "cyrEdoResGraf2.rpt"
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
            ' Must match the embedded resource exactly. It repeats the ResourceName literal with
            ' the TeldeLio prefix instead of building it from that property.
            Return "TeldeLio.cyrEdoResGraf2.rpt"
        End Get
        Set(ByVal Value As String)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Section1 through Section5 map to indexes 0 through 4, so SectionN reads index N - 1.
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
    ''' The parameter order here is NombreEmpresa 0, RangoFechas 1, Plu 2, Nol 3, Noc 4,
    ''' FechaImpresion 5, Status 6, MesOpeNom 7, Moneda 8 and Ano 9. Indexes 0, 1 and 5 match
    ''' cyrEdoResGraf1, but the rest differ from it.
    ''' </summary>
    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_RangoFechas() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Plu() As CrystalDecisions.Shared.IParameterField
        Get
            ' Plu, Nol and Noc take indexes 2 to 4, the slots that cyrEdoResGraf1 gives to DiaSem,
            ' Titulo and Titulo2. Code that sets parameters must therefore go through this class's
            ' own properties.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Nol() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Noc() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_FechaImpresion() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Status() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_MesOpeNom() As CrystalDecisions.Shared.IParameterField
        Get
            ' MesOpeNom is index 7 here but index 9 in cyrEdoResC.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Moneda() As CrystalDecisions.Shared.IParameterField
        Get
            ' Moneda is index 8 here but index 7 in cyrEdoResGraf1.
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Ano() As CrystalDecisions.Shared.IParameterField
        Get
            ' Ano is the last parameter, at index 9. A parameter added after it would sit at index
            ' 10 with no property.
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property
End Class

''' <summary>
''' The cache-facing factory for cyrEdoResGraf2. Because it has no fields, its settings are constant
''' and each report instance comes from CreateReport.
''' </summary>
<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedcyrEdoResGraf2
    Inherits Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            ' Always cacheable; the setter drops assigned values.
            Return true
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' Always false; assignments are ignored.
            Return false
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' The library default timeout; assignments are ignored.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            'Do nothing
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' A new cyrEdoResGraf2 is built per call, so parameter values set on one instance do not
        ' carry over to the next. Site is copied from this component and may be Nothing.
        Dim rpt As cyrEdoResGraf2 = New cyrEdoResGraf2
        rpt.Site = Me.Site
        Return rpt
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' Nothing for every request; the RequestContext argument is not read.
        Dim key As String = Nothing
        Return key
    End Function
End Class
End Namespace
