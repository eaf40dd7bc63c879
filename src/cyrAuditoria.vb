' Binds the embedded report cyrAuditoria.rpt to a typed class. The resource-name properties tell
' the base ReportClass which report to load, and the read-only accessors return its sections and
' parameter fields by fixed position. The positions mirror the order inside the .rpt file:
' Section1 is Sections(0) and Parameter_Ano is ParameterFields(2). Reordering sections or
' parameters in the report therefore changes what each accessor returns, and no compile error
' signals it. The setters on the name properties ignore their values.
Namespace TeldeLio
'''<summary>
'''Cyr_Auditoria report class.
'''</summary>
Public Class cyrAuditoria
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This is the bare file name of the report. FullResourceName below adds the TeldeLio prefix,
    ''' and both must match the embedded .rpt.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrAuditoria.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always True; an assigned value is discarded.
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
            ' This is the namespace-qualified resource name. If the namespace or the embedded file
            ' name changes, this string must change with it.
            Return "TeldeLio.cyrAuditoria.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

#Region "Report Sections"

    ''' <summary>
    ''' Browsable(False) hides this and every accessor below from the property grid. Hidden stops
    ''' the designer from serialising them, because they only read from the loaded definition.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Lookup is zero-based, so Section1 maps to index 0 and Section5 maps to index 4.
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
            ' Index 4 is the highest section index read here, so the loaded definition must
            ' contain at least five sections.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

#End Region

#Region "Report Fields"
#End Region

#Region "Report Parameter Fields"

    ''' <summary>
    ''' Parameter accessors read DataDefinition.ParameterFields by position, not by name. The three
    ''' here cover indexes 0, 1 and 2 in report order.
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
            ' Parameter_Mensaje is the second parameter, at index 1.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Ano() As CrystalDecisions.[Shared].IParameterField
        Get
            ' Here Parameter_Ano is index 2, while the property with the same name in cyrAuxUno is
            ' index 14. Code that handles both report types must use the property, not a shared
            ' number.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

#End Region

End Class
End Namespace
