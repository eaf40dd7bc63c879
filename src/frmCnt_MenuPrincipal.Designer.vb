Option Strict Off
Option Explicit On
Namespace TeldeLio
Partial Class frmCnt_MenuPrincipal
	Inherits System.Windows.Forms.Form
	Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCeCtaCnt As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCeMon As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCeBan As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCeMetPag As System.Windows.Forms.MenuItem
	Friend WithEvents mnuAuxCuentas As System.Windows.Forms.MenuItem
	Friend WithEvents mnuRazFin As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
	Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
End Class
End Namespace
