Option Strict Off
Option Explicit On

Namespace TeldeLio
''' <summary>
''' Declared by frmCnt_MenuPrincipal and frmCnt_ManRevisar; no member is used.
''' </summary>
Public Class claseLicsServidor

End Class
End Namespace
