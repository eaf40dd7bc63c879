' Gives typed access to the embedded report cyrAuditoria2.rpt. The base ReportClass loads the
' report named by the resource properties, and the accessors index into its sections and
' parameters. The layout matches cyrAuditoria: five sections at indexes 0 to 4, and three
' parameters, NombreEmpresa, Mensaje and Ano, at 0 to 2. Each accessor depends on the order stored
' in the .rpt, so a reordered report silently returns different objects.
Namespace TeldeLio
'''<summary>
'''Cyr_Auditoria2 report class.
'''</summary>
Public Class cyrAuditoria2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The bare file name; it must agree with the embedded resource and with FullResourceName.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrAuditoria2.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Fixed at True; the setter ignores what it is given.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            ' The fully qualified manifest name under the TeldeLio namespace. Renaming the
            ' namespace or the .rpt requires updating this string.
            Return "TeldeLio.cyrAuditoria2.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

#Region "Report Sections"

    ''' <summary>
    ''' Hidden from the property grid and from designer serialisation, like every accessor that
    ''' follows, since each one reads live from ReportDefinition and holds no state.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section1 reads index 0. Section2 to Section5 follow at indexes 1 to 4.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 is index 4, so the report needs five or more sections for this lookup to
            ' resolve.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

#End Region

#Region "Report Fields"
#End Region

#Region "Report Parameter Fields"

    ''' <summary>
    ''' Parameter lookups are positional: Parameter_NombreEmpresa reads ParameterFields(0), the
    ''' first parameter defined in the report.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.[Shared].IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Mensaje() As CrystalDecisions.[Shared].IParameterField
        Get
            ' Mensaje sits at index 1. Inserting a parameter ahead of it in the .rpt would shift
            ' it and Ano.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Ano() As CrystalDecisions.[Shared].IParameterField
        Get
            ' Ano is the last of the three parameters, at index 2. In cyrAuxUno2 the property with
            ' the same name reads index 14 instead.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

#End Region

End Class
End Namespace
