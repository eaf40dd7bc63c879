Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrRepPerGraf.rpt, shown by frmCnt_ImpReportes for modRep 38.
''' </summary>
Public Class cyrRepPerGraf
    Inherits ReportClass

    ''' <summary>
    ''' Ties cyrRepPerGraf to the embedded cyrRepPerGraf.rpt layout; all three overrides return
    ''' fixed values, and their empty setters discard assignments.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrRepPerGraf.rpt"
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
            Return "TeldeLio.cyrRepPerGraf.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
