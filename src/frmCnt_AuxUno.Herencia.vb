Imports CrystalDecisions.CrystalReports.Engine


Namespace TeldeLio
Partial Public Class frmCnt_AuxUno
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region


End Class
End Namespace
