' Connects the chart layout embedded as TeldeLio.cyrEdoResGraf1.rpt to a typed ReportClass and to
' a component that supplies its instances to the report cache. cyrEdoResGraf1 exposes five
' sections and nine parameter fields, from NombreEmpresa to Ano. Each is found by zero-based
' position in the loaded definition rather than by name, so the property-to-index mapping must
' mirror the order stored in the .rpt. CachedcyrEdoResGraf1 gives the cache constant settings and
' a new cyrEdoResGraf1 on each CreateReport call.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace TeldeLio
''' <summary>
''' The class holds no state of its own. All accessors go through the ReportDefinition and
''' DataDefinition that the base class loads from the resource named below.
''' </summary>
Public Class cyrEdoResGraf1
    Inherits ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    Overrides Property ResourceName() As String
        Get
            ' The setter is empty, so this name cannot be redirected at run time.
            Return "cyrEdoResGraf1.rpt"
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
            ' Built as the TeldeLio namespace plus the ResourceName file name. Both are literals,
            ' so they must be edited together if the resource moves.
            Return "TeldeLio.cyrEdoResGraf1.rpt"
        End Get
        Set(ByVal Value As String)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Section1 to Section5 read indexes 0 to 4. Reordering sections in the .rpt silently changes
    ''' which section each property returns.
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
    ''' There are nine parameters at indexes 0 to 8: NombreEmpresa 0, RangoFechas 1, DiaSem 2,
    ''' Titulo 3, Titulo2 4, FechaImpresion 5, Status 6, Moneda 7 and Ano 8.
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
    Public ReadOnly Property Parameter_DiaSem() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Titulo() As CrystalDecisions.Shared.IParameterField
        Get
            ' Titulo and Titulo2 are separate fields at indexes 3 and 4. Swapping their order in
            ' the .rpt would swap what these two properties return, and since both are
            ' IParameterField nothing would flag it.
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Titulo2() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_FechaImpresion() As CrystalDecisions.Shared.IParameterField
        Get
            ' FechaImpresion is index 5 in this report but index 6 in cyrEdoResC, so code that
            ' sets parameters must use the property of the matching class.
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
    Public ReadOnly Property Parameter_Moneda() As CrystalDecisions.Shared.IParameterField
        Get
            ' Moneda is index 7 here and index 8 in cyrEdoResGraf2.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Ano() As CrystalDecisions.Shared.IParameterField
        Get
            ' Ano is the last parameter, at index 8.
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property
End Class

''' <summary>
''' The cache-facing factory for cyrEdoResGraf1. It has no fields, so each answer is constant and
''' every report instance comes from CreateReport.
''' </summary>
<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedcyrEdoResGraf1
    Inherits Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            ' Always cacheable; assignments are discarded.
            Return true
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' Always false; writes are ignored.
            Return false
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' Defers to CachedReportConstants.DEFAULT_TIMEOUT; writes are ignored.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            'Do nothing
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' A new report on each call, given this component's Site, which may be Nothing when the
        ' component is not sited.
        Dim rpt As cyrEdoResGraf1 = New cyrEdoResGraf1
        rpt.Site = Me.Site
        Return rpt
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' Returns Nothing whatever the request holds; the RequestContext is never read.
        Dim key As String = Nothing
        Return key
    End Function
End Class
End Namespace
