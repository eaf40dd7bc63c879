Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrDocs.rpt, shown by frmCnt_ImpReportes for modRep 48.
''' </summary>
Public Class cyrDocs
    Inherits ReportClass

    ''' <summary>
    ''' Ties cyrDocs to the embedded cyrDocs.rpt layout; all three overrides return fixed values,
    ''' and their empty setters discard any assignment.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrDocs.rpt"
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
            Return "TeldeLio.cyrDocs.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
