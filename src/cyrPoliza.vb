' Couples a caching factory with a strongly typed wrapper for the embedded Crystal Reports file
' cyrPoliza.rpt. CachedcyrPoliza.CreateReport returns a newly built cyrPoliza that carries this
' component's Site. Its constant properties mark the report as cacheable, without shared database
' logon info, and with the shared default timeout. cyrPoliza supplies its resource names and maps
' seven sections and ten parameter fields to named properties by position. All setters are empty,
' so values assigned from outside never alter what the getters return.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace TeldeLio
'''<summary>
'''Summary description for cyrPoliza.
'''</summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcyrPoliza
    Inherits System.ComponentModel.Component
    Implements ICachedReport

    ''' <summary>
    ''' No instance is reused: each call constructs a new report. Handing over Site lets the report
    ''' reach the same container services as this component.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As cyrPoliza = New cyrPoliza
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' Fixed at True. Anything assigned through the setter is dropped.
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
    ''' Fixed at False, so this wrapper never marks logon info as shared.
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
    ''' Returns the shared DEFAULT_TIMEOUT, so every wrapper returning that constant expires on the
    ''' same schedule. The setter has no effect.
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
    ''' Nothing is computed from the request, so the key returned is Nothing in every case.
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
''' ReportClass subclass whose properties turn fixed positions in the loaded definition into named
''' members.
''' </summary>
Public Class cyrPoliza
    Inherits ReportClass

    ''' <summary>
    ''' Unqualified file name. It must stay consistent with FullResourceName below, which prefixes
    ''' it with TeldeLio.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrPoliza.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always True. The setter does nothing.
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
    ''' "TeldeLio." plus ResourceName. A rename of the file or namespace needs both getters updated.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "TeldeLio.cyrPoliza.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' The two attributes hide the property from the property grid and from designer serialization,
    ''' and each section and parameter property repeats them. This property returns the section at
    ''' position 0.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(0))
        End Get
    End Property

    ''' <summary>
    ''' Section at position 1.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(1))
        End Get
    End Property

    ''' <summary>
    ''' Names and positions diverge from here on. Section6 is position 2, followed by Section3 at 3,
    ''' Section7 at 4, Section4 at 5 and Section5 at 6.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(2))
        End Get
    End Property

    ''' <summary>
    ''' Section3 maps to position 3.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(3))
        End Get
    End Property

    ''' <summary>
    ''' Section7 maps to position 4.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(4))
        End Get
    End Property

    ''' <summary>
    ''' Section4 maps to position 5.
    ''' </summary>
    <Browsable(False), _
   DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(5))
        End Get
    End Property

    ''' <summary>
    ''' Position 6, the highest section index here, so the embedded report needs seven or more
    ''' sections for this property to resolve.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return (Me.ReportDefinition.Sections(6))
        End Get
    End Property

    ''' <summary>
    ''' Each parameter property indexes ParameterFields by position, 0 to 9. Changing the order of
    ''' parameters in the .rpt silently reassigns which field each name returns.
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
    ''' Position 8, directly before MesOpeNom.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_MesOpeNum As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property
    ''' <summary>
    ''' Position 9, the last one mapped, so the report must define at least ten parameters.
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
