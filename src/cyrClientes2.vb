Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrClientes2.rpt, shown by frmCnt_ImpReportes for modRep 11 / mTipRep 2.
''' </summary>
Public Class cyrClientes2
    Inherits ReportClass

    ''' <summary>
    ''' The setter is empty, so any assignment is ignored and this file name always stays.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrClientes2.rpt"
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
    ''' The report is loaded from this manifest name. It must match the embedded .rpt, so renaming
    ''' the file or the root namespace means changing this string as well.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "TeldeLio.cyrClientes2.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
