Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrCompAnual.rpt, shown by frmCnt_ImpReportes for modRep 57 / mTipRep 0.
''' </summary>
Public Class cyrCompAnual
    Inherits ReportClass

    ''' <summary>
    ''' Ties cyrCompAnual to the embedded cyrCompAnual.rpt layout; all three overrides return fixed
    ''' values, and their empty setters discard anything assigned.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrCompAnual.rpt"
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
            Return "TeldeLio.cyrCompAnual.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
