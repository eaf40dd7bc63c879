Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrConcPolVta.rpt, shown by frmCnt_ImpReportes for modRep 30.
''' </summary>
Public Class cyrConcPolVta
    Inherits ReportClass

    ''' <summary>
    ''' Ties cyrConcPolVta to the embedded cyrConcPolVta.rpt layout; every override returns a fixed
    ''' value, and its empty setter drops assignments.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrConcPolVta.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            ' Always True, whatever a caller assigns.
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            ' Namespace-qualified twin of ResourceName, so renaming the .rpt means changing both
            ' strings together.
            Return "TeldeLio.cyrConcPolVta.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
