#Region " Imports's "

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

#End Region

Namespace TeldeLio
Partial Public Class frmCnt_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "************************ Métodos ************************ "

#End Region

End Class
End Namespace
