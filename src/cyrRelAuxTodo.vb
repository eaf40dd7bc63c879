Imports CrystalDecisions.CrystalReports.Engine

Namespace TeldeLio
''' <summary>
''' Typed report cyrRelAuxTodo.rpt, shown by frmCnt_ImpReportes for modRep 31 / mTit 0.
''' </summary>
Public Class cyrRelAuxTodo
    Inherits ReportClass

    ''' <summary>
    ''' Ties cyrRelAuxTodo to the embedded cyrRelAuxTodo.rpt layout; all three overrides return
    ''' fixed values, and their empty setters discard any assignment.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrRelAuxTodo.rpt"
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
            Return "TeldeLio.cyrRelAuxTodo.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
End Namespace
