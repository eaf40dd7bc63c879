Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrCuentas.rpt, shown by frmCnt_ImpReportes for modRep 1 / mRep 0.
''' </summary>
Public Class cyrCuentas
    Inherits ReportClass

    ''' <summary>
    ''' Ties cyrCuentas to the embedded cyrCuentas.rpt layout; all three overrides return fixed
    ''' values, and their empty setters discard assignments.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrCuentas.rpt"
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
            Return "TeldeLio.cyrCuentas.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
