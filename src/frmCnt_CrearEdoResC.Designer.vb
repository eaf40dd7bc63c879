Namespace TeldeLio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCnt_CrearEdoResC
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents cmnuCatCta As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTip As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConTipPol As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents btbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents btbaSep4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents fraCta As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbReg1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNum1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFor1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDes1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbOrd As System.Windows.Forms.ComboBox
    Friend WithEvents Imprimir1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Orden As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cuenta1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Formula1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Reg1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Limpiar As System.Windows.Forms.ToolBarButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbIng As System.Windows.Forms.ComboBox
    Friend WithEvents cmbGto As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCto As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRes As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grafica As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents Bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
    Friend WithEvents chkRep As System.Windows.Forms.CheckBox
    Friend WithEvents chkMes As System.Windows.Forms.CheckBox

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_CrearEdoResC))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Orden = New DataGridTextBoxColumnNoActiveCell()
        Me.Reg1 = New DataGridTextBoxColumnNoActiveCell()
        Me.Cuenta1 = New DataGridTextBoxColumnNoActiveCell()
        Me.Nombre1 = New DataGridTextBoxColumnNoActiveCell()
        Me.Numero1 = New DataGridTextBoxColumnNoActiveCell()
        Me.Formula1 = New DataGridTextBoxColumnNoActiveCell()
        Me.cmnuCatCta = New System.Windows.Forms.ContextMenu()
        Me.mnuConCatCta = New System.Windows.Forms.MenuItem()
        Me.cmnuTip = New System.Windows.Forms.ContextMenu()
        Me.cmnuConTipPol = New System.Windows.Forms.MenuItem()
        Me.Imprimir1 = New System.Windows.Forms.ToolBarButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Grabar = New System.Windows.Forms.ToolBarButton()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton()
        Me.btbaSep3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.Borrar = New System.Windows.Forms.ToolBarButton()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.Limpiar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.btbaSep4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.Grafica = New System.Windows.Forms.ToolBarButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCc1 = New System.Windows.Forms.TextBox()
        Me.cmbReg1 = New System.Windows.Forms.ComboBox()
        Me.cmbNum1 = New System.Windows.Forms.ComboBox()
        Me.txtFor1 = New System.Windows.Forms.TextBox()
        Me.txtDes1 = New System.Windows.Forms.TextBox()
        Me.cmbOrd = New System.Windows.Forms.ComboBox()
        Me.txtCc2 = New System.Windows.Forms.TextBox()
        Me.cmbIng = New System.Windows.Forms.ComboBox()
        Me.cmbGto = New System.Windows.Forms.ComboBox()
        Me.cmbCto = New System.Windows.Forms.ComboBox()
        Me.cmbRes = New System.Windows.Forms.ComboBox()
        Me.chkMes = New System.Windows.Forms.CheckBox()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.txtCc4 = New System.Windows.Forms.TextBox()
        Me.txtCc3 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraCta = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Bw1 = New System.ComponentModel.BackgroundWorker()
        Me.chkRep = New System.Windows.Forms.CheckBox()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCta.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdCdx)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(552, 443)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "ESTADO  DE  RESULTADOS"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(536, 421)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Click o doble click en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Orden, Me.Reg1, Me.Cuenta1, Me.Nombre1, Me.Numero1, Me.Formula1})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblGrid"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Orden
        '
        Me.Orden.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Orden.Format = ""
        Me.Orden.FormatInfo = Nothing
        Me.Orden.HeaderText = "Ord"
        Me.Orden.MappingName = "aOrd"
        Me.Orden.NullText = ""
        Me.Orden.ReadOnly = True
        Me.Orden.Width = 25
        '
        'Reg1
        '
        Me.Reg1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Reg1.Format = ""
        Me.Reg1.FormatInfo = Nothing
        Me.Reg1.HeaderText = "R"
        Me.Reg1.MappingName = "aReg1"
        Me.Reg1.NullText = ""
        Me.Reg1.ReadOnly = True
        Me.Reg1.Width = 15
        '
        'Cuenta1
        '
        Me.Cuenta1.Format = ""
        Me.Cuenta1.FormatInfo = Nothing
        Me.Cuenta1.HeaderText = "   Cuenta"
        Me.Cuenta1.MappingName = "aCta1"
        Me.Cuenta1.NullText = ""
        Me.Cuenta1.ReadOnly = True
        Me.Cuenta1.Width = 120
        '
        'Nombre1
        '
        Me.Nombre1.Format = ""
        Me.Nombre1.FormatInfo = Nothing
        Me.Nombre1.HeaderText = "               Descripción"
        Me.Nombre1.MappingName = "aNom1"
        Me.Nombre1.NullText = ""
        Me.Nombre1.ReadOnly = True
        Me.Nombre1.Width = 195
        '
        'Numero1
        '
        Me.Numero1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Numero1.Format = ""
        Me.Numero1.FormatInfo = Nothing
        Me.Numero1.HeaderText = "N"
        Me.Numero1.MappingName = "aNum1"
        Me.Numero1.NullText = ""
        Me.Numero1.ReadOnly = True
        Me.Numero1.Width = 20
        '
        'Formula1
        '
        Me.Formula1.Format = ""
        Me.Formula1.FormatInfo = Nothing
        Me.Formula1.HeaderText = "               Fórmula"
        Me.Formula1.MappingName = "aFor1"
        Me.Formula1.NullText = ""
        Me.Formula1.ReadOnly = True
        Me.Formula1.Width = 2000
        '
        'cmnuCatCta
        '
        Me.cmnuCatCta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCatCta})
        '
        'mnuConCatCta
        '
        Me.mnuConCatCta.Index = 0
        Me.mnuConCatCta.Text = "&Consultar catálogo de cuentas"
        '
        'cmnuTip
        '
        Me.cmnuTip.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConTipPol})
        '
        'cmnuConTipPol
        '
        Me.cmnuConTipPol.Index = 0
        Me.cmnuConTipPol.Text = "&Consultar pólizas"
        '
        'Imprimir1
        '
        Me.Imprimir1.ImageIndex = 0
        Me.Imprimir1.Name = "Imprimir1"
        Me.Imprimir1.ToolTipText = "Imprimir"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 2
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar registro"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.Name = "ToolBarButton14"
        Me.ToolBarButton14.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btbaSep3
        '
        Me.btbaSep3.Name = "btbaSep3"
        Me.btbaSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Borrar
        '
        Me.Borrar.ImageIndex = 1
        Me.Borrar.Name = "Borrar"
        Me.Borrar.ToolTipText = "Borrar registro"
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(170, 621)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 63
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'btbaSep1
        '
        Me.btbaSep1.Name = "btbaSep1"
        Me.btbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Name = "ToolBarButton15"
        Me.ToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.ToolBarButton12, Me.Limpiar, Me.btbaSep3, Me.Borrar, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton14, Me.ToolBarButton15, Me.ToolBarButton3, Me.Grabar, Me.btbaSep4, Me.Imprimir1, Me.ToolBarButton4, Me.Grafica})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(566, 28)
        Me.tbaPrincipal.TabIndex = 57
        '
        'Limpiar
        '
        Me.Limpiar.ImageIndex = 3
        Me.Limpiar.Name = "Limpiar"
        Me.Limpiar.ToolTipText = "Limpiar registro"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btbaSep4
        '
        Me.btbaSep4.Name = "btbaSep4"
        Me.btbaSep4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grafica
        '
        Me.Grafica.ImageIndex = 5
        Me.Grafica.Name = "Grafica"
        Me.Grafica.ToolTipText = "Graficar"
        '
        'txtCc1
        '
        Me.txtCc1.ContextMenu = Me.cmnuCatCta
        Me.txtCc1.Location = New System.Drawing.Point(80, 24)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Mayor.  Clic derecho para consultar catálogo.")
        '
        'cmbReg1
        '
        Me.cmbReg1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReg1.ItemHeight = 13
        Me.cmbReg1.Items.AddRange(New Object() {"Cuenta", "Subtotal", "Total", "Espacio"})
        Me.cmbReg1.Location = New System.Drawing.Point(8, 24)
        Me.cmbReg1.Name = "cmbReg1"
        Me.cmbReg1.Size = New System.Drawing.Size(72, 21)
        Me.cmbReg1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbReg1, "Tipo de registro")
        '
        'cmbNum1
        '
        Me.cmbNum1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNum1.ItemHeight = 13
        Me.cmbNum1.Location = New System.Drawing.Point(80, 48)
        Me.cmbNum1.MaxDropDownItems = 30
        Me.cmbNum1.Name = "cmbNum1"
        Me.cmbNum1.Size = New System.Drawing.Size(40, 21)
        Me.cmbNum1.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbNum1, "Número de Subtotal")
        '
        'txtFor1
        '
        Me.txtFor1.Location = New System.Drawing.Point(120, 48)
        Me.txtFor1.MaxLength = 2000
        Me.txtFor1.Name = "txtFor1"
        Me.txtFor1.Size = New System.Drawing.Size(336, 20)
        Me.txtFor1.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtFor1, "Fórmula del subtotal")
        '
        'txtDes1
        '
        Me.txtDes1.Location = New System.Drawing.Point(208, 24)
        Me.txtDes1.MaxLength = 100
        Me.txtDes1.Name = "txtDes1"
        Me.txtDes1.Size = New System.Drawing.Size(266, 20)
        Me.txtDes1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtDes1, "Descripción de la cuenta de mayor")
        '
        'cmbOrd
        '
        Me.cmbOrd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrd.ItemHeight = 13
        Me.cmbOrd.Location = New System.Drawing.Point(8, 32)
        Me.cmbOrd.MaxDropDownItems = 40
        Me.cmbOrd.Name = "cmbOrd"
        Me.cmbOrd.Size = New System.Drawing.Size(48, 21)
        Me.cmbOrd.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbOrd, "Campo de ordenamiento")
        '
        'txtCc2
        '
        Me.txtCc2.Location = New System.Drawing.Point(112, 24)
        Me.txtCc2.MaxLength = 4
        Me.txtCc2.Name = "txtCc2"
        Me.txtCc2.Size = New System.Drawing.Size(32, 20)
        Me.txtCc2.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.txtCc2, "SubCuenta")
        '
        'cmbIng
        '
        Me.cmbIng.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIng.ItemHeight = 13
        Me.cmbIng.Location = New System.Drawing.Point(72, 32)
        Me.cmbIng.Name = "cmbIng"
        Me.cmbIng.Size = New System.Drawing.Size(48, 21)
        Me.cmbIng.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.cmbIng, "Campo de ordenamiento ingresos")
        '
        'cmbGto
        '
        Me.cmbGto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGto.ItemHeight = 13
        Me.cmbGto.Location = New System.Drawing.Point(200, 32)
        Me.cmbGto.Name = "cmbGto"
        Me.cmbGto.Size = New System.Drawing.Size(48, 21)
        Me.cmbGto.TabIndex = 73
        Me.ToolTip1.SetToolTip(Me.cmbGto, "Campo de ordenamiento gasto")
        '
        'cmbCto
        '
        Me.cmbCto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCto.ItemHeight = 13
        Me.cmbCto.Location = New System.Drawing.Point(72, 56)
        Me.cmbCto.Name = "cmbCto"
        Me.cmbCto.Size = New System.Drawing.Size(48, 21)
        Me.cmbCto.TabIndex = 74
        Me.ToolTip1.SetToolTip(Me.cmbCto, "Campo de ordenamiento costo")
        '
        'cmbRes
        '
        Me.cmbRes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRes.ItemHeight = 13
        Me.cmbRes.Location = New System.Drawing.Point(200, 56)
        Me.cmbRes.Name = "cmbRes"
        Me.cmbRes.Size = New System.Drawing.Size(48, 21)
        Me.cmbRes.TabIndex = 75
        Me.ToolTip1.SetToolTip(Me.cmbRes, "Campo de ordenamiento resultado")
        '
        'chkMes
        '
        Me.chkMes.Location = New System.Drawing.Point(184, 574)
        Me.chkMes.Name = "chkMes"
        Me.chkMes.Size = New System.Drawing.Size(114, 16)
        Me.chkMes.TabIndex = 72
        Me.chkMes.Text = "Gráfica Mensual"
        Me.ToolTip1.SetToolTip(Me.chkMes, "Gráfica Mensual")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(16, 566)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(41, 16)
        Me.lblReg.TabIndex = 183
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Total registros")
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Red
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(115, 615)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(49, 31)
        Me.btnCancelar.TabIndex = 184
        Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancelar proceso")
        Me.btnCancelar.UseVisualStyleBackColor = False
        Me.btnCancelar.Visible = False
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 648)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(566, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 185
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'txtCc4
        '
        Me.txtCc4.Location = New System.Drawing.Point(176, 24)
        Me.txtCc4.MaxLength = 4
        Me.txtCc4.Name = "txtCc4"
        Me.txtCc4.Size = New System.Drawing.Size(32, 20)
        Me.txtCc4.TabIndex = 81
        Me.ToolTip1.SetToolTip(Me.txtCc4, "SubCuenta3")
        '
        'txtCc3
        '
        Me.txtCc3.Location = New System.Drawing.Point(144, 24)
        Me.txtCc3.MaxLength = 4
        Me.txtCc3.Name = "txtCc3"
        Me.txtCc3.Size = New System.Drawing.Size(32, 20)
        Me.txtCc3.TabIndex = 80
        Me.ToolTip1.SetToolTip(Me.txtCc3, "SubCuenta2")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtCc4)
        Me.GroupBox2.Controls.Add(Me.txtCc3)
        Me.GroupBox2.Controls.Add(Me.txtCc2)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtCc1)
        Me.GroupBox2.Controls.Add(Me.cmbReg1)
        Me.GroupBox2.Controls.Add(Me.cmbNum1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtFor1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtDes1)
        Me.GroupBox2.Location = New System.Drawing.Point(64, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(480, 72)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(208, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(266, 16)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "Descripción "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(80, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Cuenta"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Registro"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.Label2)
        Me.fraCta.Controls.Add(Me.GroupBox2)
        Me.fraCta.Controls.Add(Me.cmbOrd)
        Me.fraCta.Location = New System.Drawing.Point(8, 32)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(552, 88)
        Me.fraCta.TabIndex = 0
        Me.fraCta.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "Orden"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(16, 613)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 70
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbRes)
        Me.GroupBox1.Controls.Add(Me.cmbCto)
        Me.GroupBox1.Controls.Add(Me.cmbGto)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbIng)
        Me.GroupBox1.Location = New System.Drawing.Point(304, 566)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 80)
        Me.GroupBox1.TabIndex = 71
        Me.GroupBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(240, 20)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Gráfica de Estado de Resultados"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(136, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 20)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Resultado"
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(136, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 20)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Gastos"
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(8, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 20)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Costo"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 20)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Ingresos"
        '
        'chkRep
        '
        Me.chkRep.AutoSize = True
        Me.chkRep.Location = New System.Drawing.Point(184, 596)
        Me.chkRep.Name = "chkRep"
        Me.chkRep.Size = New System.Drawing.Size(103, 17)
        Me.chkRep.TabIndex = 186
        Me.chkRep.Text = "Imprimir fórmulas"
        Me.chkRep.UseVisualStyleBackColor = True
        '
        'frmCnt_CrearEdoResC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(566, 664)
        Me.Controls.Add(Me.chkRep)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.chkMes)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.fraCta)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_CrearEdoResC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Crear Estado de Resultados"
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCta.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
