Namespace TeldeLio
Partial Public Class frmCnt_PolizaPrototipo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_PolizaPrototipo))
        Me.cmnuPolPro = New System.Windows.Forms.ContextMenu
        Me.cmnuConPolProt = New System.Windows.Forms.MenuItem
        Me.fraCuenta = New System.Windows.Forms.GroupBox
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.cmsConTip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConTipAct = New System.Windows.Forms.ToolStripMenuItem
        Me.fraCve = New System.Windows.Forms.GroupBox
        Me.txtNum = New System.Windows.Forms.TextBox
        Me.cmnuConIntVta = New System.Windows.Forms.ContextMenu
        Me.mncConIntVta = New System.Windows.Forms.MenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblTip = New System.Windows.Forms.Label
        Me.lblMayor = New System.Windows.Forms.Label
        Me.txtLoc = New System.Windows.Forms.TextBox
        Me.cmsConLoc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConLocal = New System.Windows.Forms.ToolStripMenuItem
        Me.fraCta = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCc1 = New System.Windows.Forms.TextBox
        Me.cmnuCatCta = New System.Windows.Forms.ContextMenu
        Me.mnuConCatCta = New System.Windows.Forms.MenuItem
        Me.txtCc4 = New System.Windows.Forms.TextBox
        Me.txtCc3 = New System.Windows.Forms.TextBox
        Me.txtCc2 = New System.Windows.Forms.TextBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.txtDebe = New System.Windows.Forms.TextBox
        Me.txtHaber = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblLoc = New System.Windows.Forms.Label
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.txtConc = New System.Windows.Forms.TextBox
        Me.cmnuConc = New System.Windows.Forms.ContextMenu
        Me.cmnuConConc = New System.Windows.Forms.MenuItem
        Me.btnModificar = New System.Windows.Forms.Button
        Me.lblSub2 = New System.Windows.Forms.Label
        Me.lblSub1 = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.fraCA = New System.Windows.Forms.GroupBox
        Me.cmbCA = New System.Windows.Forms.ComboBox
        Me.chkPoliza = New System.Windows.Forms.CheckBox
        Me.fraCardex = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cuenta = New DataGridTextBoxColumnNoActiveCell
        Me.Descripcion = New DataGridTextBoxColumnNoActiveCell
        Me.Concepto = New DataGridTextBoxColumnNoActiveCell
        Me.Debe = New DataGridTextBoxColumnNoActiveCell
        Me.Haber = New DataGridTextBoxColumnNoActiveCell
        Me.Numero = New DataGridTextBoxColumnNoActiveCell
        Me.CA = New DataGridTextBoxColumnNoActiveCell
        Me.Loc = New DataGridTextBoxColumnNoActiveCell
        Me.TipAct = New DataGridTextBoxColumnNoActiveCell
        Me.lblHaber = New System.Windows.Forms.Label
        Me.lblDebe = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.txtPol = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblNomPol = New System.Windows.Forms.Label
        Me.lblTipo = New System.Windows.Forms.Label
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ConTipPol = New System.Windows.Forms.ToolBarButton
        Me.btbaSep2 = New System.Windows.Forms.ToolBarButton
        Me.AltaTipPol = New System.Windows.Forms.ToolBarButton
        Me.btbaSep3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.ConCtas = New System.Windows.Forms.ToolBarButton
        Me.btbaSep4 = New System.Windows.Forms.ToolBarButton
        Me.AltaCtas = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton17 = New System.Windows.Forms.ToolBarButton
        Me.ConConc = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton20 = New System.Windows.Forms.ToolBarButton
        Me.AltaConc = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.BorrarConc = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.CancMov = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton18 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton19 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.Registrar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.PicLogoF = New System.Windows.Forms.PictureBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.fraCuenta.SuspendLayout()
        Me.cmsConTip.SuspendLayout()
        Me.fraCve.SuspendLayout()
        Me.cmsConLoc.SuspendLayout()
        Me.fraCta.SuspendLayout()
        Me.fraCA.SuspendLayout()
        Me.fraCardex.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmnuPolPro
        '
        Me.cmnuPolPro.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConPolProt})
        '
        'cmnuConPolProt
        '
        Me.cmnuConPolProt.Index = 0
        Me.cmnuConPolProt.Text = "&Consultar pólizas prototipo"
        '
        'fraCuenta
        '
        Me.fraCuenta.Controls.Add(Me.txtTip)
        Me.fraCuenta.Controls.Add(Me.fraCve)
        Me.fraCuenta.Controls.Add(Me.lblTip)
        Me.fraCuenta.Controls.Add(Me.lblMayor)
        Me.fraCuenta.Controls.Add(Me.txtLoc)
        Me.fraCuenta.Controls.Add(Me.fraCta)
        Me.fraCuenta.Controls.Add(Me.lblLoc)
        Me.fraCuenta.Controls.Add(Me.btnBorrar)
        Me.fraCuenta.Controls.Add(Me.txtConc)
        Me.fraCuenta.Controls.Add(Me.btnModificar)
        Me.fraCuenta.Controls.Add(Me.lblSub2)
        Me.fraCuenta.Controls.Add(Me.lblSub1)
        Me.fraCuenta.Controls.Add(Me.lblMsg)
        Me.fraCuenta.Controls.Add(Me.fraCA)
        Me.fraCuenta.Controls.Add(Me.chkPoliza)
        Me.fraCuenta.Location = New System.Drawing.Point(8, 104)
        Me.fraCuenta.Name = "fraCuenta"
        Me.fraCuenta.Size = New System.Drawing.Size(768, 112)
        Me.fraCuenta.TabIndex = 2
        Me.fraCuenta.TabStop = False
        '
        'txtTip
        '
        Me.txtTip.ContextMenuStrip = Me.cmsConTip
        Me.txtTip.Location = New System.Drawing.Point(148, 88)
        Me.txtTip.MaxLength = 3
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(28, 20)
        Me.txtTip.TabIndex = 1
        Me.txtTip.Text = "999"
        Me.txtTip.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTip, "Clic derecho para consultar tipos de activo")
        '
        'cmsConTip
        '
        Me.cmsConTip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConTipAct})
        Me.cmsConTip.Name = "cmsConTip"
        Me.cmsConTip.Size = New System.Drawing.Size(211, 26)
        '
        'mnuConTipAct
        '
        Me.mnuConTipAct.Name = "mnuConTipAct"
        Me.mnuConTipAct.Size = New System.Drawing.Size(210, 22)
        Me.mnuConTipAct.Text = "&Consultar Tipos de Activo"
        '
        'fraCve
        '
        Me.fraCve.Controls.Add(Me.txtNum)
        Me.fraCve.Controls.Add(Me.Label2)
        Me.fraCve.Location = New System.Drawing.Point(96, 56)
        Me.fraCve.Name = "fraCve"
        Me.fraCve.Size = New System.Drawing.Size(80, 32)
        Me.fraCve.TabIndex = 57
        Me.fraCve.TabStop = False
        '
        'txtNum
        '
        Me.txtNum.ContextMenu = Me.cmnuConIntVta
        Me.txtNum.Location = New System.Drawing.Point(48, 8)
        Me.txtNum.MaxLength = 2
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(24, 20)
        Me.txtNum.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.txtNum, "Clic derecho para consultar conceptos de póliza venta")
        '
        'cmnuConIntVta
        '
        Me.cmnuConIntVta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncConIntVta})
        '
        'mncConIntVta
        '
        Me.mncConIntVta.Index = 0
        Me.mncConIntVta.Text = "&Consultar conceptos de interfase de ventas"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Clave"
        '
        'lblTip
        '
        Me.lblTip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTip.Location = New System.Drawing.Point(120, 88)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(28, 20)
        Me.lblTip.TabIndex = 154
        Me.lblTip.Text = "Tip"
        Me.lblTip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTip, "Tipo de Activo Fijo")
        '
        'lblMayor
        '
        Me.lblMayor.AutoSize = True
        Me.lblMayor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMayor.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblMayor.Location = New System.Drawing.Point(530, 57)
        Me.lblMayor.Name = "lblMayor"
        Me.lblMayor.Size = New System.Drawing.Size(57, 13)
        Me.lblMayor.TabIndex = 50
        Me.lblMayor.Text = "BANCOS"
        Me.lblMayor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMayor, "Cuenta de Mayor")
        '
        'txtLoc
        '
        Me.txtLoc.ContextMenuStrip = Me.cmsConLoc
        Me.txtLoc.Location = New System.Drawing.Point(88, 88)
        Me.txtLoc.MaxLength = 3
        Me.txtLoc.Name = "txtLoc"
        Me.txtLoc.Size = New System.Drawing.Size(28, 20)
        Me.txtLoc.TabIndex = 0
        Me.txtLoc.Text = "999"
        Me.txtLoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtLoc, "Clic derecho para consultar localizaciones")
        '
        'cmsConLoc
        '
        Me.cmsConLoc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConLocal})
        Me.cmsConLoc.Name = "cmsConLoc"
        Me.cmsConLoc.Size = New System.Drawing.Size(205, 26)
        '
        'mnuConLocal
        '
        Me.mnuConLocal.Name = "mnuConLocal"
        Me.mnuConLocal.Size = New System.Drawing.Size(204, 22)
        Me.mnuConLocal.Text = "&Consultar Localizaciones"
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.Label7)
        Me.fraCta.Controls.Add(Me.Label6)
        Me.fraCta.Controls.Add(Me.Label5)
        Me.fraCta.Controls.Add(Me.txtCc1)
        Me.fraCta.Controls.Add(Me.txtCc4)
        Me.fraCta.Controls.Add(Me.txtCc3)
        Me.fraCta.Controls.Add(Me.txtCc2)
        Me.fraCta.Controls.Add(Me.lblDesc)
        Me.fraCta.Controls.Add(Me.txtDebe)
        Me.fraCta.Controls.Add(Me.txtHaber)
        Me.fraCta.Controls.Add(Me.Label4)
        Me.fraCta.Location = New System.Drawing.Point(40, 8)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(688, 48)
        Me.fraCta.TabIndex = 1
        Me.fraCta.TabStop = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(584, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "Haber"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(488, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Debe"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(144, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(336, 16)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "Descripción "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtCc1
        '
        Me.txtCc1.ContextMenu = Me.cmnuCatCta
        Me.txtCc1.Location = New System.Drawing.Point(8, 24)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Clic derecho para consultar cuentas")
        '
        'cmnuCatCta
        '
        Me.cmnuCatCta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCatCta})
        '
        'mnuConCatCta
        '
        Me.mnuConCatCta.Index = 0
        Me.mnuConCatCta.Text = "&Consultar católogo de cuentas"
        '
        'txtCc4
        '
        Me.txtCc4.Location = New System.Drawing.Point(104, 24)
        Me.txtCc4.MaxLength = 4
        Me.txtCc4.Name = "txtCc4"
        Me.txtCc4.Size = New System.Drawing.Size(32, 20)
        Me.txtCc4.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCc4, "SubCuenta3")
        '
        'txtCc3
        '
        Me.txtCc3.Location = New System.Drawing.Point(72, 24)
        Me.txtCc3.MaxLength = 4
        Me.txtCc3.Name = "txtCc3"
        Me.txtCc3.Size = New System.Drawing.Size(32, 20)
        Me.txtCc3.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCc3, "SubCuenta2")
        '
        'txtCc2
        '
        Me.txtCc2.Location = New System.Drawing.Point(40, 24)
        Me.txtCc2.MaxLength = 4
        Me.txtCc2.Name = "txtCc2"
        Me.txtCc2.Size = New System.Drawing.Size(32, 20)
        Me.txtCc2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCc2, "SubCuenta1")
        '
        'lblDesc
        '
        Me.lblDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDesc.Location = New System.Drawing.Point(144, 24)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(336, 20)
        Me.lblDesc.TabIndex = 35
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesc, "Descripción de la cuenta contable")
        '
        'txtDebe
        '
        Me.txtDebe.Location = New System.Drawing.Point(488, 24)
        Me.txtDebe.MaxLength = 14
        Me.txtDebe.Name = "txtDebe"
        Me.txtDebe.Size = New System.Drawing.Size(96, 20)
        Me.txtDebe.TabIndex = 5
        Me.txtDebe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDebe, "Debe")
        '
        'txtHaber
        '
        Me.txtHaber.Location = New System.Drawing.Point(584, 24)
        Me.txtHaber.MaxLength = 14
        Me.txtHaber.Name = "txtHaber"
        Me.txtHaber.Size = New System.Drawing.Size(96, 20)
        Me.txtHaber.TabIndex = 6
        Me.txtHaber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtHaber, "Abono")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Cuenta contable"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLoc
        '
        Me.lblLoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLoc.Location = New System.Drawing.Point(60, 88)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(28, 20)
        Me.lblLoc.TabIndex = 152
        Me.lblLoc.Text = "Loc"
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblLoc, "Localización")
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(8, 32)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar el movimiento contable")
        '
        'txtConc
        '
        Me.txtConc.ContextMenu = Me.cmnuConc
        Me.txtConc.Location = New System.Drawing.Point(184, 56)
        Me.txtConc.MaxLength = 150
        Me.txtConc.Multiline = True
        Me.txtConc.Name = "txtConc"
        Me.txtConc.Size = New System.Drawing.Size(336, 48)
        Me.txtConc.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtConc, "Descripción del movimiento. Clic derecho para consultar conceptos.")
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
        'btnModificar
        '
        Me.btnModificar.Image = CType(resources.GetObject("btnModificar.Image"), System.Drawing.Image)
        Me.btnModificar.Location = New System.Drawing.Point(736, 32)
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(24, 24)
        Me.btnModificar.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.btnModificar, "Actualizar el movimiento contable")
        '
        'lblSub2
        '
        Me.lblSub2.AutoSize = True
        Me.lblSub2.ForeColor = System.Drawing.Color.Green
        Me.lblSub2.Location = New System.Drawing.Point(531, 86)
        Me.lblSub2.Name = "lblSub2"
        Me.lblSub2.Size = New System.Drawing.Size(111, 13)
        Me.lblSub2.TabIndex = 52
        Me.lblSub2.Text = "MONEDA NACIONAL"
        Me.lblSub2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub2, "Sub Cuenta 2")
        '
        'lblSub1
        '
        Me.lblSub1.AutoSize = True
        Me.lblSub1.ForeColor = System.Drawing.Color.Blue
        Me.lblSub1.Location = New System.Drawing.Point(531, 71)
        Me.lblSub1.Name = "lblSub1"
        Me.lblSub1.Size = New System.Drawing.Size(48, 13)
        Me.lblSub1.TabIndex = 51
        Me.lblSub1.Text = "MATRIZ"
        Me.lblSub1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub1, "Sub Cuenta 1")
        '
        'lblMsg
        '
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsg.Location = New System.Drawing.Point(528, 56)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(232, 48)
        Me.lblMsg.TabIndex = 42
        '
        'fraCA
        '
        Me.fraCA.Controls.Add(Me.cmbCA)
        Me.fraCA.Location = New System.Drawing.Point(48, 56)
        Me.fraCA.Name = "fraCA"
        Me.fraCA.Size = New System.Drawing.Size(48, 32)
        Me.fraCA.TabIndex = 59
        Me.fraCA.TabStop = False
        '
        'cmbCA
        '
        Me.cmbCA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCA.Items.AddRange(New Object() {"C", "A"})
        Me.cmbCA.Location = New System.Drawing.Point(8, 8)
        Me.cmbCA.Name = "cmbCA"
        Me.cmbCA.Size = New System.Drawing.Size(32, 21)
        Me.cmbCA.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.cmbCA, "Cargo / Abono")
        '
        'chkPoliza
        '
        Me.chkPoliza.Location = New System.Drawing.Point(27, 67)
        Me.chkPoliza.Name = "chkPoliza"
        Me.chkPoliza.Size = New System.Drawing.Size(16, 16)
        Me.chkPoliza.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.chkPoliza, "Exhibe la póliza en pantalla, antes de imprimir")
        '
        'fraCardex
        '
        Me.fraCardex.Controls.Add(Me.grdCdx)
        Me.fraCardex.Location = New System.Drawing.Point(8, 216)
        Me.fraCardex.Name = "fraCardex"
        Me.fraCardex.Size = New System.Drawing.Size(768, 399)
        Me.fraCardex.TabIndex = 3
        Me.fraCardex.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "MOVIMIENTOS   DE   LA   POLIZA"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(752, 374)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Click o doble click en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cuenta, Me.Descripcion, Me.Concepto, Me.Debe, Me.Haber, Me.Numero, Me.CA, Me.Loc, Me.TipAct})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Cuenta
        '
        Me.Cuenta.Format = ""
        Me.Cuenta.FormatInfo = Nothing
        Me.Cuenta.HeaderText = "           Cuenta"
        Me.Cuenta.MappingName = "aCta"
        Me.Cuenta.NullText = ""
        Me.Cuenta.ReadOnly = True
        Me.Cuenta.Width = 115
        '
        'Descripcion
        '
        Me.Descripcion.Format = ""
        Me.Descripcion.FormatInfo = Nothing
        Me.Descripcion.HeaderText = "            Descripción"
        Me.Descripcion.MappingName = "aNom"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 165
        '
        'Concepto
        '
        Me.Concepto.Format = ""
        Me.Concepto.FormatInfo = Nothing
        Me.Concepto.HeaderText = "                     Concepto"
        Me.Concepto.MappingName = "aDes"
        Me.Concepto.NullText = ""
        Me.Concepto.ReadOnly = True
        Me.Concepto.Width = 165
        '
        'Debe
        '
        Me.Debe.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Debe.Format = "#,##0.00"
        Me.Debe.FormatInfo = Nothing
        Me.Debe.HeaderText = "Debe  ."
        Me.Debe.MappingName = "aDeb"
        Me.Debe.NullText = ""
        Me.Debe.ReadOnly = True
        Me.Debe.Width = 110
        '
        'Haber
        '
        Me.Haber.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Haber.Format = "#,##0.00"
        Me.Haber.FormatInfo = Nothing
        Me.Haber.HeaderText = "Haber  ."
        Me.Haber.MappingName = "aHab"
        Me.Haber.NullText = ""
        Me.Haber.ReadOnly = True
        Me.Haber.Width = 110
        '
        'Numero
        '
        Me.Numero.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Numero.Format = ""
        Me.Numero.FormatInfo = Nothing
        Me.Numero.HeaderText = "Num"
        Me.Numero.MappingName = "aNum"
        Me.Numero.NullText = ""
        Me.Numero.ReadOnly = True
        Me.Numero.Width = 30
        '
        'CA
        '
        Me.CA.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CA.Format = ""
        Me.CA.FormatInfo = Nothing
        Me.CA.HeaderText = "N"
        Me.CA.MappingName = "aCA"
        Me.CA.NullText = ""
        Me.CA.ReadOnly = True
        Me.CA.Width = 15
        '
        'Loc
        '
        Me.Loc.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Loc.Format = ""
        Me.Loc.FormatInfo = Nothing
        Me.Loc.HeaderText = "Loc"
        Me.Loc.MappingName = "aLoc"
        Me.Loc.NullText = ""
        Me.Loc.ReadOnly = True
        Me.Loc.Width = 40
        '
        'TipAct
        '
        Me.TipAct.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TipAct.Format = ""
        Me.TipAct.FormatInfo = Nothing
        Me.TipAct.HeaderText = "tAct"
        Me.TipAct.MappingName = "aTipAct"
        Me.TipAct.NullText = ""
        Me.TipAct.ReadOnly = True
        Me.TipAct.Width = 40
        '
        'lblHaber
        '
        Me.lblHaber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHaber.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblHaber.Location = New System.Drawing.Point(152, 11)
        Me.lblHaber.Name = "lblHaber"
        Me.lblHaber.Size = New System.Drawing.Size(104, 16)
        Me.lblHaber.TabIndex = 1
        Me.lblHaber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblHaber, "Total haber")
        '
        'lblDebe
        '
        Me.lblDebe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebe.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblDebe.Location = New System.Drawing.Point(48, 11)
        Me.lblDebe.Name = "lblDebe"
        Me.lblDebe.Size = New System.Drawing.Size(104, 16)
        Me.lblDebe.TabIndex = 0
        Me.lblDebe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDebe, "Total debe")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblReg.Location = New System.Drawing.Point(8, 11)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 38
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de movimientos")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(328, 629)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 53
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'txtPol
        '
        Me.txtPol.ContextMenu = Me.cmnuPolPro
        Me.txtPol.Location = New System.Drawing.Point(40, 24)
        Me.txtPol.MaxLength = 3
        Me.txtPol.Name = "txtPol"
        Me.txtPol.Size = New System.Drawing.Size(40, 20)
        Me.txtPol.TabIndex = 0
        Me.txtPol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPol, "Clic derecho para consultar pólizas prototipo")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 81
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Póliza prototipo")
        '
        'lblNomPol
        '
        Me.lblNomPol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomPol.Location = New System.Drawing.Point(128, 24)
        Me.lblNomPol.Name = "lblNomPol"
        Me.lblNomPol.Size = New System.Drawing.Size(328, 20)
        Me.lblNomPol.TabIndex = 82
        Me.lblNomPol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNomPol, "Descripción de la póliza prototipo")
        '
        'lblTipo
        '
        Me.lblTipo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTipo.Location = New System.Drawing.Point(88, 24)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(32, 20)
        Me.lblTipo.TabIndex = 84
        Me.lblTipo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTipo, "Tipo de póliza")
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.ToolBarButton12, Me.ConTipPol, Me.btbaSep2, Me.AltaTipPol, Me.btbaSep3, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton14, Me.ToolBarButton15, Me.ConCtas, Me.btbaSep4, Me.AltaCtas, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton16, Me.ToolBarButton17, Me.ConConc, Me.ToolBarButton20, Me.AltaConc, Me.ToolBarButton11, Me.BorrarConc, Me.ToolBarButton7, Me.CancMov, Me.ToolBarButton10, Me.ToolBarButton13, Me.ToolBarButton6, Me.ToolBarButton18, Me.ToolBarButton19, Me.Imprimir, Me.ToolBarButton8, Me.Registrar, Me.ToolBarButton9, Me.Cancelar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(782, 28)
        Me.tbaPrincipal.TabIndex = 37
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
        'ConTipPol
        '
        Me.ConTipPol.ImageIndex = 16
        Me.ConTipPol.Name = "ConTipPol"
        Me.ConTipPol.ToolTipText = "Consultar pólizas prototipo"
        '
        'btbaSep2
        '
        Me.btbaSep2.Name = "btbaSep2"
        Me.btbaSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AltaTipPol
        '
        Me.AltaTipPol.ImageIndex = 13
        Me.AltaTipPol.Name = "AltaTipPol"
        Me.AltaTipPol.ToolTipText = "Alta de pólizas prototipo"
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
        'ToolBarButton14
        '
        Me.ToolBarButton14.Name = "ToolBarButton14"
        Me.ToolBarButton14.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Name = "ToolBarButton15"
        Me.ToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ConCtas
        '
        Me.ConCtas.ImageIndex = 9
        Me.ConCtas.Name = "ConCtas"
        Me.ConCtas.ToolTipText = "Consultar catálogo de cuentas"
        '
        'btbaSep4
        '
        Me.btbaSep4.Name = "btbaSep4"
        Me.btbaSep4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AltaCtas
        '
        Me.AltaCtas.ImageIndex = 14
        Me.AltaCtas.Name = "AltaCtas"
        Me.AltaCtas.ToolTipText = "Alta de cuentas contables"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.Name = "ToolBarButton16"
        Me.ToolBarButton16.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton17
        '
        Me.ToolBarButton17.Name = "ToolBarButton17"
        Me.ToolBarButton17.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ConConc
        '
        Me.ConConc.ImageIndex = 10
        Me.ConConc.Name = "ConConc"
        Me.ConConc.ToolTipText = "Consultar conceptos"
        '
        'ToolBarButton20
        '
        Me.ToolBarButton20.Name = "ToolBarButton20"
        Me.ToolBarButton20.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AltaConc
        '
        Me.AltaConc.ImageIndex = 11
        Me.AltaConc.Name = "AltaConc"
        Me.AltaConc.ToolTipText = "Alta de conceptos"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BorrarConc
        '
        Me.BorrarConc.ImageIndex = 6
        Me.BorrarConc.Name = "BorrarConc"
        Me.BorrarConc.ToolTipText = "Borrar concepto"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'CancMov
        '
        Me.CancMov.ImageIndex = 5
        Me.CancMov.Name = "CancMov"
        Me.CancMov.ToolTipText = "Cancelar movimiento contable"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton18
        '
        Me.ToolBarButton18.Name = "ToolBarButton18"
        Me.ToolBarButton18.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton19
        '
        Me.ToolBarButton19.Name = "ToolBarButton19"
        Me.ToolBarButton19.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 0
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Registrar
        '
        Me.Registrar.ImageIndex = 19
        Me.Registrar.Name = "Registrar"
        Me.Registrar.ToolTipText = "Grabar"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 18
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Nueva póliza"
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
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "")
        Me.imlToolBar.Images.SetKeyName(19, "")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'PicLogoF
        '
        Me.PicLogoF.Location = New System.Drawing.Point(128, 629)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 40
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Location = New System.Drawing.Point(16, 594)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 39
        Me.PicLogo.TabStop = False
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblReg)
        Me.GroupBox1.Controls.Add(Me.lblHaber)
        Me.GroupBox1.Controls.Add(Me.lblDebe)
        Me.GroupBox1.Location = New System.Drawing.Point(496, 621)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 32)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTipo)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblNomPol)
        Me.GroupBox2.Controls.Add(Me.txtPol)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(464, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(88, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 83
        Me.Label8.Text = "Tipo"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(128, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(328, 16)
        Me.Label1.TabIndex = 80
        Me.Label1.Text = "Nombre de la póliza prototipo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(40, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "Póliza"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(768, 8)
        Me.GroupBox5.TabIndex = 55
        Me.GroupBox5.TabStop = False
        '
        'frmCnt_PolizaPrototipo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(782, 668)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.fraCardex)
        Me.Controls.Add(Me.fraCuenta)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_PolizaPrototipo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Crear Pólizas Prototipo"
        Me.fraCuenta.ResumeLayout(False)
        Me.fraCuenta.PerformLayout()
        Me.cmsConTip.ResumeLayout(False)
        Me.fraCve.ResumeLayout(False)
        Me.fraCve.PerformLayout()
        Me.cmsConLoc.ResumeLayout(False)
        Me.fraCta.ResumeLayout(False)
        Me.fraCta.PerformLayout()
        Me.fraCA.ResumeLayout(False)
        Me.fraCardex.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
