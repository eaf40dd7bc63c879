Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrRaf.rpt, shown by frmCnt_ImpReportes for modRep 1 / mRep 1.
''' </summary>
Public Class cyrRaf
    Inherits ReportClass

    ''' <summary>
    ''' Ties cyrRaf to the embedded cyrRaf.rpt layout; all three overrides return fixed values, and
    ''' their empty setters discard any assignment.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrRaf.rpt"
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
            Return "TeldeLio.cyrRaf.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
