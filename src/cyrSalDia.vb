Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrSalDia.rpt, shown by frmCnt_ImpReportes for modRep 25 / mintRep 0.
''' </summary>
Public Class cyrSalDia
    Inherits ReportClass

    ''' <summary>
    ''' Ties cyrSalDia to the embedded cyrSalDia.rpt layout; all three overrides return fixed
    ''' values, and their empty setters discard assignments.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrSalDia.rpt"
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
            Return "TeldeLio.cyrSalDia.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
