Imports System.Drawing.Printing
Imports System.Data.SqlClient
Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
End Namespace
