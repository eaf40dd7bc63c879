Namespace TeldeLio
Partial Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents grdPrv As System.Windows.Forms.DataGrid
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
End Class
End Namespace
