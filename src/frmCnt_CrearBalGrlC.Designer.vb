Namespace TeldeLio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCnt_CrearBalGrlC
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_CrearBalGrlC))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Orden = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Reg1 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Cuenta1 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Nombre1 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Numero1 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Formula1 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Reg2 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Cuenta2 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Nombre2 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Numero2 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Formula2 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.cmnuCatCta = New System.Windows.Forms.ContextMenu
        Me.mnuConCatCta = New System.Windows.Forms.MenuItem
        Me.cmnuConc = New System.Windows.Forms.ContextMenu
        Me.cmnuConConc = New System.Windows.Forms.MenuItem
        Me.cmnuTip = New System.Windows.Forms.ContextMenu
        Me.cmnuConTipPol = New System.Windows.Forms.MenuItem
        Me.Imprimir1 = New System.Windows.Forms.ToolBarButton
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblSub2 = New System.Windows.Forms.Label
        Me.lblSub1 = New System.Windows.Forms.Label
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.btbaSep3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Borrar = New System.Windows.Forms.ToolBarButton
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.Limpiar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.btbaSep4 = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCc1 = New System.Windows.Forms.TextBox
        Me.cmbReg1 = New System.Windows.Forms.ComboBox
        Me.cmbNum1 = New System.Windows.Forms.ComboBox
        Me.txtFor1 = New System.Windows.Forms.TextBox
        Me.txtDes1 = New System.Windows.Forms.TextBox
        Me.txtCc2 = New System.Windows.Forms.TextBox
        Me.cmnuCatCta2 = New System.Windows.Forms.ContextMenu
        Me.cmCatMay2 = New System.Windows.Forms.MenuItem
        Me.cmbReg2 = New System.Windows.Forms.ComboBox
        Me.cmbNum2 = New System.Windows.Forms.ComboBox
        Me.txtFor2 = New System.Windows.Forms.TextBox
        Me.txtDes2 = New System.Windows.Forms.TextBox
        Me.cmbOrd = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraCta = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Bw1 = New System.ComponentModel.BackgroundWorker
        Me.chkRep = New System.Windows.Forms.CheckBox
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCta.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdCdx)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(936, 491)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "ESTADO  DE  SITUACION  FINANCIERA"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(920, 469)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Click o doble click en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Orden, Me.Reg1, Me.Cuenta1, Me.Nombre1, Me.Numero1, Me.Formula1, Me.Reg2, Me.Cuenta2, Me.Nombre2, Me.Numero2, Me.Formula2})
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
        Me.Cuenta1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cuenta1.Format = ""
        Me.Cuenta1.FormatInfo = Nothing
        Me.Cuenta1.HeaderText = "Cta"
        Me.Cuenta1.MappingName = "aCta1"
        Me.Cuenta1.NullText = ""
        Me.Cuenta1.ReadOnly = True
        Me.Cuenta1.Width = 35
        '
        'Nombre1
        '
        Me.Nombre1.Format = ""
        Me.Nombre1.FormatInfo = Nothing
        Me.Nombre1.HeaderText = "               Descripción"
        Me.Nombre1.MappingName = "aNom1"
        Me.Nombre1.NullText = ""
        Me.Nombre1.ReadOnly = True
        Me.Nombre1.Width = 184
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
        Me.Formula1.Width = 165
        '
        'Reg2
        '
        Me.Reg2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Reg2.Format = ""
        Me.Reg2.FormatInfo = Nothing
        Me.Reg2.HeaderText = "R"
        Me.Reg2.MappingName = "aReg2"
        Me.Reg2.NullText = ""
        Me.Reg2.ReadOnly = True
        Me.Reg2.Width = 15
        '
        'Cuenta2
        '
        Me.Cuenta2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cuenta2.Format = ""
        Me.Cuenta2.FormatInfo = Nothing
        Me.Cuenta2.HeaderText = "Cta"
        Me.Cuenta2.MappingName = "aCta2"
        Me.Cuenta2.NullText = ""
        Me.Cuenta2.ReadOnly = True
        Me.Cuenta2.Width = 35
        '
        'Nombre2
        '
        Me.Nombre2.Format = ""
        Me.Nombre2.FormatInfo = Nothing
        Me.Nombre2.HeaderText = "               Descripción"
        Me.Nombre2.MappingName = "aNom2"
        Me.Nombre2.NullText = ""
        Me.Nombre2.ReadOnly = True
        Me.Nombre2.Width = 184
        '
        'Numero2
        '
        Me.Numero2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Numero2.Format = ""
        Me.Numero2.FormatInfo = Nothing
        Me.Numero2.HeaderText = "N"
        Me.Numero2.MappingName = "aNum2"
        Me.Numero2.NullText = ""
        Me.Numero2.ReadOnly = True
        Me.Numero2.Width = 20
        '
        'Formula2
        '
        Me.Formula2.Format = ""
        Me.Formula2.FormatInfo = Nothing
        Me.Formula2.HeaderText = "               Fórmula"
        Me.Formula2.MappingName = "aFor2"
        Me.Formula2.NullText = ""
        Me.Formula2.ReadOnly = True
        Me.Formula2.Width = 500
        '
        'cmnuCatCta
        '
        Me.cmnuCatCta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCatCta})
        '
        'mnuConCatCta
        '
        Me.mnuConCatCta.Index = 0
        Me.mnuConCatCta.Text = "&Consultar catálogo de mayores"
        '
        'cmnuConc
        '
        Me.cmnuConc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConConc})
        '
        'cmnuConConc
        '
        Me.cmnuConConc.Index = 0
        Me.cmnuConConc.Text = "&Consultar conceptos de póliza"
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
        Me.Imprimir1.ImageIndex = 3
        Me.Imprimir1.Name = "Imprimir1"
        Me.Imprimir1.ToolTipText = "Imprimir"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'lblSub2
        '
        Me.lblSub2.ForeColor = System.Drawing.Color.Green
        Me.lblSub2.Location = New System.Drawing.Point(674, 120)
        Me.lblSub2.Name = "lblSub2"
        Me.lblSub2.Size = New System.Drawing.Size(190, 16)
        Me.lblSub2.TabIndex = 62
        Me.lblSub2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub2, "Sub Cuenta 2")
        '
        'lblSub1
        '
        Me.lblSub1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblSub1.Location = New System.Drawing.Point(674, 104)
        Me.lblSub1.Name = "lblSub1"
        Me.lblSub1.Size = New System.Drawing.Size(190, 16)
        Me.lblSub1.TabIndex = 61
        Me.lblSub1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub1, "Sub Cuenta 1")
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
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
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
        Me.lblNomMes.Location = New System.Drawing.Point(396, 625)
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.ToolBarButton12, Me.Limpiar, Me.btbaSep3, Me.Borrar, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton14, Me.ToolBarButton15, Me.ToolBarButton3, Me.Grabar, Me.btbaSep4, Me.Imprimir1})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(950, 28)
        Me.tbaPrincipal.TabIndex = 57
        '
        'Limpiar
        '
        Me.Limpiar.ImageIndex = 5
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
        'txtCc1
        '
        Me.txtCc1.ContextMenu = Me.cmnuCatCta
        Me.txtCc1.Location = New System.Drawing.Point(80, 24)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(40, 20)
        Me.txtCc1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Cuenta de Mayor.  Clic derecho para consultar catálogo.")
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
        Me.txtFor1.ContextMenu = Me.cmnuConc
        Me.txtFor1.Location = New System.Drawing.Point(120, 48)
        Me.txtFor1.MaxLength = 2000
        Me.txtFor1.Name = "txtFor1"
        Me.txtFor1.Size = New System.Drawing.Size(304, 20)
        Me.txtFor1.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtFor1, "Fórmula del subtotal")
        '
        'txtDes1
        '
        Me.txtDes1.ContextMenu = Me.cmnuCatCta
        Me.txtDes1.Location = New System.Drawing.Point(120, 24)
        Me.txtDes1.MaxLength = 100
        Me.txtDes1.Name = "txtDes1"
        Me.txtDes1.Size = New System.Drawing.Size(304, 20)
        Me.txtDes1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtDes1, "Descripción de la cuenta de mayor")
        '
        'txtCc2
        '
        Me.txtCc2.ContextMenu = Me.cmnuCatCta2
        Me.txtCc2.Location = New System.Drawing.Point(80, 24)
        Me.txtCc2.MaxLength = 4
        Me.txtCc2.Name = "txtCc2"
        Me.txtCc2.Size = New System.Drawing.Size(40, 20)
        Me.txtCc2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCc2, "Cuenta de Mayor.  Clic derecho para consultar catálogo.")
        '
        'cmnuCatCta2
        '
        Me.cmnuCatCta2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmCatMay2})
        '
        'cmCatMay2
        '
        Me.cmCatMay2.Index = 0
        Me.cmCatMay2.Text = "&Consultar catálogo de mayores"
        '
        'cmbReg2
        '
        Me.cmbReg2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReg2.ItemHeight = 13
        Me.cmbReg2.Items.AddRange(New Object() {"Cuenta", "Subtotal", "Total", "Espacio"})
        Me.cmbReg2.Location = New System.Drawing.Point(8, 24)
        Me.cmbReg2.Name = "cmbReg2"
        Me.cmbReg2.Size = New System.Drawing.Size(72, 21)
        Me.cmbReg2.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbReg2, "Tipo de registro")
        '
        'cmbNum2
        '
        Me.cmbNum2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNum2.ItemHeight = 13
        Me.cmbNum2.Location = New System.Drawing.Point(80, 48)
        Me.cmbNum2.MaxDropDownItems = 30
        Me.cmbNum2.Name = "cmbNum2"
        Me.cmbNum2.Size = New System.Drawing.Size(40, 21)
        Me.cmbNum2.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbNum2, "Número de Subtotal")
        '
        'txtFor2
        '
        Me.txtFor2.ContextMenu = Me.cmnuConc
        Me.txtFor2.Location = New System.Drawing.Point(120, 48)
        Me.txtFor2.MaxLength = 2000
        Me.txtFor2.Name = "txtFor2"
        Me.txtFor2.Size = New System.Drawing.Size(304, 20)
        Me.txtFor2.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtFor2, "Fórmula del subtotal")
        '
        'txtDes2
        '
        Me.txtDes2.ContextMenu = Me.cmnuCatCta
        Me.txtDes2.Location = New System.Drawing.Point(120, 24)
        Me.txtDes2.MaxLength = 100
        Me.txtDes2.Name = "txtDes2"
        Me.txtDes2.Size = New System.Drawing.Size(304, 20)
        Me.txtDes2.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtDes2, "Descripción de la cuenta de mayor")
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
        'GroupBox2
        '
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
        Me.GroupBox2.Size = New System.Drawing.Size(432, 72)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Columna 1")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(120, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(304, 16)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "Descripción "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(80, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Cta"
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtCc2)
        Me.GroupBox3.Controls.Add(Me.cmbReg2)
        Me.GroupBox3.Controls.Add(Me.cmbNum2)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtFor2)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtDes2)
        Me.GroupBox3.Location = New System.Drawing.Point(496, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(432, 72)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Columna 2")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(120, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(304, 16)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Descripción "
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(80, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 16)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "Cta"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Registro"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(895, 616)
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
        Me.btnCancelar.Location = New System.Drawing.Point(124, 618)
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
        Me.PBar1.Location = New System.Drawing.Point(0, 650)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(950, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 185
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.Label2)
        Me.fraCta.Controls.Add(Me.GroupBox2)
        Me.fraCta.Controls.Add(Me.GroupBox3)
        Me.fraCta.Controls.Add(Me.cmbOrd)
        Me.fraCta.Location = New System.Drawing.Point(8, 32)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(936, 88)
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
        Me.PicLogo.Location = New System.Drawing.Point(16, 617)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 70
        Me.PicLogo.TabStop = False
        '
        'Bw1
        '
        '
        'chkRep
        '
        Me.chkRep.AutoSize = True
        Me.chkRep.Location = New System.Drawing.Point(750, 615)
        Me.chkRep.Name = "chkRep"
        Me.chkRep.Size = New System.Drawing.Size(103, 17)
        Me.chkRep.TabIndex = 186
        Me.chkRep.Text = "Imprimir fórmulas"
        Me.chkRep.UseVisualStyleBackColor = True
        '
        'frmCnt_CrearBalGrlC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(950, 666)
        Me.Controls.Add(Me.chkRep)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.fraCta)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lblSub2)
        Me.Controls.Add(Me.lblSub1)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_CrearBalGrlC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Crear Estado de Situación Financiera"
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCta.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents cmnuCatCta As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConc As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConConc As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTip As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConTipPol As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblSub2 As System.Windows.Forms.Label
    Friend WithEvents lblSub1 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton14 As ToolBarButton
    Friend WithEvents btbaSep3 As ToolBarButton
    Friend WithEvents ToolBarButton1 As ToolBarButton
    Friend WithEvents ToolBarButton2 As ToolBarButton
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents btbaSep1 As ToolBarButton
    Friend WithEvents ToolBarButton12 As ToolBarButton
    Friend WithEvents ToolBarButton15 As ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents btbaSep4 As ToolBarButton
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
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
    Friend WithEvents cmbReg2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNum2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFor2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDes2 As System.Windows.Forms.TextBox
    Friend WithEvents cmbOrd As System.Windows.Forms.ComboBox
    Friend WithEvents Imprimir1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Orden As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cuenta1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Formula1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Reg1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Reg2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cuenta2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Formula2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Limpiar As System.Windows.Forms.ToolBarButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmnuCatCta2 As System.Windows.Forms.ContextMenu
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents Bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents chkRep As System.Windows.Forms.CheckBox
    Friend WithEvents cmCatMay2 As System.Windows.Forms.MenuItem
End Class
End Namespace
