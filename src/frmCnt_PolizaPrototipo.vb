' Declares the controls of a Windows Forms window in the TeldeLio namespace as Friend WithEvents
' fields: toolbar buttons, group boxes, text boxes, labels, a DataGrid, five columns of type
' DataGridTextBoxColumnNoActiveCell, two timers, picture boxes, an image list, a check box and
' context menus with their items. Every field is WithEvents, so a method of the class with a
' Handles clause naming one of them receives that control's events. Assigning a new object to such
' a field moves those handlers to the new object. Option Strict Off permits late binding and
' implicit narrowing conversions anywhere in the class.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Drawing.Bitmap
Namespace TeldeLio
Partial Public Class frmCnt_PolizaPrototipo
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Friend access lets any code in the same assembly read or replace these controls, not just
	''' the form itself.
	''' </summary>
	Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnModificar As System.Windows.Forms.Button
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
	Friend WithEvents fraCta As System.Windows.Forms.GroupBox
	''' <summary>
	''' The four txtCc boxes are separate named fields, so code that reads or clears them must name
	''' each one; they cannot be looped over as an indexed set.
	''' </summary>
	Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
	Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
	Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
	Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
	Friend WithEvents txtDebe As System.Windows.Forms.TextBox
	Friend WithEvents txtHaber As System.Windows.Forms.TextBox
	Friend WithEvents lblHaber As System.Windows.Forms.Label
	Friend WithEvents lblDebe As System.Windows.Forms.Label
	Friend WithEvents lblDesc As System.Windows.Forms.Label
	Friend WithEvents txtConc As System.Windows.Forms.TextBox
	Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each ContextMenu has a MenuItem field declared beside it, and that item's Click event can be
    ''' handled through its own WithEvents field.
    ''' </summary>
    Friend WithEvents cmnuCatCta As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCta As System.Windows.Forms.MenuItem
	Friend WithEvents lblMayor As System.Windows.Forms.Label
	Friend WithEvents ConTipPol As System.Windows.Forms.ToolBarButton
	Friend WithEvents AltaTipPol As System.Windows.Forms.ToolBarButton
	Friend WithEvents ConCtas As System.Windows.Forms.ToolBarButton
	Friend WithEvents AltaCtas As System.Windows.Forms.ToolBarButton
	Friend WithEvents ConConc As System.Windows.Forms.ToolBarButton
	Friend WithEvents Registrar As System.Windows.Forms.ToolBarButton
	Friend WithEvents BorrarConc As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
	Friend WithEvents CancMov As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton16 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton17 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton18 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton19 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton20 As System.Windows.Forms.ToolBarButton
	Friend WithEvents AltaConc As System.Windows.Forms.ToolBarButton
	Friend WithEvents lblSub1 As System.Windows.Forms.Label
	Friend WithEvents lblSub2 As System.Windows.Forms.Label
    Friend WithEvents cmnuConc As System.Windows.Forms.ContextMenu
	Friend WithEvents cmnuConConc As System.Windows.Forms.MenuItem
	''' <summary>
	''' These grid column objects are fields in their own right, so their events can be handled with
	''' Handles clauses just like the controls' events.
	''' </summary>
	Friend WithEvents Cuenta As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents Debe As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents Haber As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents Concepto As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents Descripcion As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents lblReg As System.Windows.Forms.Label
	Friend WithEvents PicLogoF As System.Windows.Forms.PictureBox
	''' <summary>
	''' A Windows Forms Timer raises Tick on the UI thread, and only while Enabled is True. Its
	''' handlers can therefore touch these controls directly without Invoke.
	''' </summary>
	Friend WithEvents Timer2 As System.Windows.Forms.Timer
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents lblMsg As System.Windows.Forms.Label
	Friend WithEvents lblNomMes As System.Windows.Forms.Label
	Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
	Friend WithEvents chkPoliza As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents txtPol As System.Windows.Forms.TextBox
	Friend WithEvents lblNomPol As System.Windows.Forms.Label
    ''' <summary>
    ''' This menu and cmnuConPolProt follow the same menu-plus-item pattern as cmnuCatCta and
    ''' cmnuConc above.
    ''' </summary>
    Friend WithEvents cmnuPolPro As System.Windows.Forms.ContextMenu
	Friend WithEvents cmnuConPolProt As System.Windows.Forms.MenuItem
	Friend WithEvents fraCuenta As System.Windows.Forms.GroupBox
	Friend WithEvents fraCardex As System.Windows.Forms.GroupBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents lblTipo As System.Windows.Forms.Label
	
End Class
End Namespace
