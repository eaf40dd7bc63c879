Imports dllActualizaBDCnt.ActualizaBD
Imports dllActualizaSsDat

Namespace TeldeLio
Partial Public Class frmCnt_AltaPresup
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

#End Region


End Class
End Namespace
