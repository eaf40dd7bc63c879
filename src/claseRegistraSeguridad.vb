Option Strict Off
Option Explicit On

Namespace TeldeLio
''' <summary>
''' Declared by the forms beside their security calls; the recording itself is done by
''' Module1.Registra_seguridad with strTipo/strActividad.
''' </summary>
Public Class claseRegistraSeguridad

End Class
End Namespace
