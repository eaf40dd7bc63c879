' Stand-in for the TeldeLio.ValidarXml service reference (the client of the tax authority's CFDI
' status web service), which cannot reach its server here. It never says that a CFDI is valid.
Namespace TeldeLio.ValidarXml
    Public Class Acuse
        Public Property CodigoEstatus As String
        Public Property Estado As String
    End Class

    Public Class ConsultaCFDIServiceClient
        Public Function Consulta(ByVal expresionImpresa As String) As Acuse
            Dim acuRespuesta As New Acuse
            acuRespuesta.CodigoEstatus = "N - No se pudo obtener el estado: el servicio de consulta del SAT no está disponible."
            acuRespuesta.Estado = "No disponible"
            Return acuRespuesta
        End Function

        ' Close and Abort of the service client: there is no channel here to release.
        Public Sub Close()
        End Sub

        Public Sub Abort()
        End Sub
    End Class
End Namespace
