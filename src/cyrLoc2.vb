Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrLoc2.rpt, shown by frmCnt_ImpReportes for modRep 55.
''' </summary>
Public Class cyrLoc2
    Inherits ReportClass

    ''' <summary>
    ''' Ties cyrLoc2 to the embedded cyrLoc2.rpt layout; all three overrides return fixed values,
    ''' and their empty setters discard any assignment.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrLoc2.rpt"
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
            Return "TeldeLio.cyrLoc2.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
