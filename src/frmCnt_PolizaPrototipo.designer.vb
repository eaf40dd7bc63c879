Namespace TeldeLio
Partial Class frmCnt_PolizaPrototipo
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents fraCve As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmnuConIntVta As System.Windows.Forms.ContextMenu
    Friend WithEvents mncConIntVta As System.Windows.Forms.MenuItem
    Friend WithEvents Numero As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmbCA As System.Windows.Forms.ComboBox
    Friend WithEvents fraCA As System.Windows.Forms.GroupBox
    Friend WithEvents Loc As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TipAct As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents txtLoc As System.Windows.Forms.TextBox
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents cmsConLoc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsConTip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuConLocal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConTipAct As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CA As TeldeLio.DataGridTextBoxColumnNoActiveCell
End Class
End Namespace
