Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrBancos.rpt, shown by frmCnt_ImpReportes for modRep 61.
''' </summary>
Public Class cyrBancos
    Inherits ReportClass

    ''' <summary>
    ''' The setter discards assigned values, so this plain file name is fixed for every instance.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrBancos.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' This namespace-qualified name is looked up among the assembly's embedded resources. If it no
    ''' longer matches the .rpt's manifest name, the report cannot be loaded.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "TeldeLio.cyrBancos.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
