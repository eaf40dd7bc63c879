' Pairs a caching factory with a strongly typed wrapper for the embedded Crystal Reports file
' cyrPolDet.rpt. CachedcyrPolDet.CreateReport builds a new cyrPolDet on each call and passes on
' its own component Site. Its fixed properties tell the caching layer three things: the report is
' cacheable, database logon info is not shared, and entries expire after the shared default
' timeout. cyrPolDet names its embedded resource and exposes sections and parameter fields by
' fixed position in the loaded definition. Every property setter here discards its value, so
' behaviour changes only by editing the getters.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace TeldeLio
'''<summary>
'''Summary description for cyrPolDet.
'''</summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcyrPolDet
    Inherits System.ComponentModel.Component
    Implements ICachedReport

    ''' <summary>
    ''' Each call returns a fresh instance rather than a shared one. Copying Site gives the report
    ''' the same designer container as this component, and Nothing when the component is not sited.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As cyrPolDet = New cyrPolDet
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' Always True. The setter discards its value, so assigning False changes nothing.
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
    ''' Always False, whatever a caller assigns, because the setter is empty.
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
    ''' Reads the shared default from CachedReportConstants, so editing that constant moves the
    ''' timeout of every wrapper that returns it. Assigned values are ignored.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            'do nothing
        End Set
    End Property

    ''' <summary>
    ''' The request argument is never read, and the key stays Nothing for every request.
    ''' </summary>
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
''' Subclass of ReportClass whose properties give names to fixed positions in the loaded report
''' definition.
''' </summary>
Public Class cyrPolDet
    Inherits ReportClass

    ''' <summary>
    ''' Short file name. FullResourceName below adds the TeldeLio prefix, and both getters must name
    ''' the same embedded file, so rename them together.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrPolDet.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Constant True. The setter ignores its argument.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Namespace-qualified resource name, "TeldeLio." followed by ResourceName.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "TeldeLio.cyrPolDet.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) hides the property from the designer's property grid, and the Hidden
    ''' setting keeps the designer from writing it into generated code; every section and parameter
    ''' property below carries the same pair. This one returns position 0.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(0))
        End Get
    End Property

    ''' <summary>
    ''' Position 1 of ReportDefinition.Sections.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(1))
        End Get
    End Property

    ''' <summary>
    ''' From here on, the number in the name does not follow the index. Section6 reads position 2,
    ''' Section3 reads 3, Section7 reads 4, Section4 reads 5 and Section5 reads 6.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(2))
        End Get
    End Property

    ''' <summary>
    ''' Section3 is position 3, placed after Section6.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(3))
        End Get
    End Property

    ''' <summary>
    ''' Section7 is position 4, between Section3 and Section4.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(4))
        End Get
    End Property

    ''' <summary>
    ''' Section4 is position 5.
    ''' </summary>
    <Browsable(False), _
   DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(5))
        End Get
    End Property

    ''' <summary>
    ''' Section5 is the last mapped position, 6. The embedded report needs at least seven sections
    ''' for every section property to resolve.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(6))
        End Get
    End Property

    ''' <summary>
    ''' Parameters are read by position 0 through 9, not by name. If the .rpt's parameter list is
    ''' reordered, a property can return a field other than the one its name suggests.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    ''' <summary>
    ''' Position 1.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Domicilio As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    ''' <summary>
    ''' Position 2.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Colonia As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
    ''' <summary>
    ''' Position 3.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Ciudad As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property
    ''' <summary>
    ''' Position 4.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Rfc As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property
    ''' <summary>
    ''' Position 5.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
   Public ReadOnly Property Parameter_Folio As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    ''' <summary>
    ''' Position 6.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_FechaImpresion As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    ''' <summary>
    ''' Position 7.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Status As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    ''' <summary>
    ''' Position 8. MesOpeNum and MesOpeNom sit at adjacent positions 8 and 9.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_MesOpeNum As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property
    ''' <summary>
    ''' Position 9, the highest parameter index used here, so the report must define at least ten
    ''' parameters for this property to resolve.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_MesOpeNom As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property
End Class
End Namespace
