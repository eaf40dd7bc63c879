Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrTipAct1.rpt, shown by frmCnt_ImpReportes for modRep 52.
''' </summary>
Public Class cyrTipAct1
    Inherits ReportClass

    ''' <summary>
    ''' Ties cyrTipAct1 to the embedded cyrTipAct1.rpt layout; all three overrides return fixed
    ''' values, and their empty setters discard assignments.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrTipAct1.rpt"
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
            Return "TeldeLio.cyrTipAct1.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
