Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrBalGrl.rpt, shown by frmCnt_ImpReportes for modRep 13.
''' </summary>
Public Class cyrBalGrl
    Inherits ReportClass

    ''' <summary>
    ''' The setter is empty, so any assignment is ignored and this file name always stays.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrBalGrl.rpt"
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
    ''' the file or the root namespace means changing it too.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "TeldeLio.cyrBalGrl.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
