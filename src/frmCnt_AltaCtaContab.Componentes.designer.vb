Namespace TeldeLio
Partial Class frmCnt_AltaCtaContab
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_AltaCtaContab))
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ttbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ConsultarCuentas = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.Borrar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.AltaCec = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.AsignaCec = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ImpArch = New System.Windows.Forms.ToolBarButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraCta = New System.Windows.Forms.GroupBox
        Me.txtCc1 = New System.Windows.Forms.TextBox
        Me.cmnCatCta = New System.Windows.Forms.ContextMenu
        Me.cmnuConCatCta = New System.Windows.Forms.MenuItem
        Me.txtCc4 = New System.Windows.Forms.TextBox
        Me.txtCc3 = New System.Windows.Forms.TextBox
        Me.txtCc2 = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.cmbNat = New System.Windows.Forms.ComboBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.lblSub2 = New System.Windows.Forms.Label
        Me.lblSub1 = New System.Windows.Forms.Label
        Me.lblMayor = New System.Windows.Forms.Label
        Me.lblSub3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCodAgr = New System.Windows.Forms.TextBox
        Me.cmsCatSat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConCatSat = New System.Windows.Forms.ToolStripMenuItem
        Me.btnGrabarNivInf = New System.Windows.Forms.Button
        Me.lblMon = New System.Windows.Forms.Label
        Me.txtMon = New System.Windows.Forms.TextBox
        Me.cmsCatMon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblDesMon = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbStaUuid = New System.Windows.Forms.ComboBox
        Me.btnGrabarNivInfUuid = New System.Windows.Forms.Button
        Me.btnGrabarNivelInfCC = New System.Windows.Forms.Button
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.CheckBox16 = New System.Windows.Forms.CheckBox
        Me.CheckBox17 = New System.Windows.Forms.CheckBox
        Me.CheckBox18 = New System.Windows.Forms.CheckBox
        Me.CheckBox19 = New System.Windows.Forms.CheckBox
        Me.CheckBox20 = New System.Windows.Forms.CheckBox
        Me.CheckBox21 = New System.Windows.Forms.CheckBox
        Me.CheckBox22 = New System.Windows.Forms.CheckBox
        Me.CheckBox23 = New System.Windows.Forms.CheckBox
        Me.CheckBox24 = New System.Windows.Forms.CheckBox
        Me.CheckBox25 = New System.Windows.Forms.CheckBox
        Me.grdCen = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.CheckBox26 = New System.Windows.Forms.CheckBox
        Me.CheckBox27 = New System.Windows.Forms.CheckBox
        Me.CheckBox28 = New System.Windows.Forms.CheckBox
        Me.CheckBox29 = New System.Windows.Forms.CheckBox
        Me.CheckBox30 = New System.Windows.Forms.CheckBox
        Me.CheckBox31 = New System.Windows.Forms.CheckBox
        Me.CheckBox32 = New System.Windows.Forms.CheckBox
        Me.CheckBox33 = New System.Windows.Forms.CheckBox
        Me.CheckBox34 = New System.Windows.Forms.CheckBox
        Me.CheckBox35 = New System.Windows.Forms.CheckBox
        Me.CheckBox36 = New System.Windows.Forms.CheckBox
        Me.CheckBox37 = New System.Windows.Forms.CheckBox
        Me.CheckBox38 = New System.Windows.Forms.CheckBox
        Me.CheckBox39 = New System.Windows.Forms.CheckBox
        Me.CheckBox40 = New System.Windows.Forms.CheckBox
        Me.CheckBox41 = New System.Windows.Forms.CheckBox
        Me.CheckBox42 = New System.Windows.Forms.CheckBox
        Me.CheckBox43 = New System.Windows.Forms.CheckBox
        Me.CheckBox44 = New System.Windows.Forms.CheckBox
        Me.CheckBox45 = New System.Windows.Forms.CheckBox
        Me.CheckBox46 = New System.Windows.Forms.CheckBox
        Me.CheckBox47 = New System.Windows.Forms.CheckBox
        Me.CheckBox48 = New System.Windows.Forms.CheckBox
        Me.CheckBox49 = New System.Windows.Forms.CheckBox
        Me.CheckBox50 = New System.Windows.Forms.CheckBox
        Me.CheckBox51 = New System.Windows.Forms.CheckBox
        Me.CheckBox52 = New System.Windows.Forms.CheckBox
        Me.CheckBox53 = New System.Windows.Forms.CheckBox
        Me.CheckBox54 = New System.Windows.Forms.CheckBox
        Me.CheckBox55 = New System.Windows.Forms.CheckBox
        Me.CheckBox56 = New System.Windows.Forms.CheckBox
        Me.CheckBox57 = New System.Windows.Forms.CheckBox
        Me.CheckBox58 = New System.Windows.Forms.CheckBox
        Me.CheckBox59 = New System.Windows.Forms.CheckBox
        Me.CheckBox60 = New System.Windows.Forms.CheckBox
        Me.CheckBox61 = New System.Windows.Forms.CheckBox
        Me.CheckBox62 = New System.Windows.Forms.CheckBox
        Me.CheckBox63 = New System.Windows.Forms.CheckBox
        Me.CheckBox64 = New System.Windows.Forms.CheckBox
        Me.CheckBox65 = New System.Windows.Forms.CheckBox
        Me.CheckBox66 = New System.Windows.Forms.CheckBox
        Me.CheckBox67 = New System.Windows.Forms.CheckBox
        Me.CheckBox68 = New System.Windows.Forms.CheckBox
        Me.CheckBox69 = New System.Windows.Forms.CheckBox
        Me.CheckBox70 = New System.Windows.Forms.CheckBox
        Me.CheckBox71 = New System.Windows.Forms.CheckBox
        Me.CheckBox72 = New System.Windows.Forms.CheckBox
        Me.CheckBox73 = New System.Windows.Forms.CheckBox
        Me.CheckBox74 = New System.Windows.Forms.CheckBox
        Me.CheckBox75 = New System.Windows.Forms.CheckBox
        Me.CheckBox76 = New System.Windows.Forms.CheckBox
        Me.CheckBox77 = New System.Windows.Forms.CheckBox
        Me.CheckBox78 = New System.Windows.Forms.CheckBox
        Me.CheckBox79 = New System.Windows.Forms.CheckBox
        Me.CheckBox80 = New System.Windows.Forms.CheckBox
        Me.CheckBox81 = New System.Windows.Forms.CheckBox
        Me.CheckBox82 = New System.Windows.Forms.CheckBox
        Me.CheckBox83 = New System.Windows.Forms.CheckBox
        Me.CheckBox84 = New System.Windows.Forms.CheckBox
        Me.CheckBox85 = New System.Windows.Forms.CheckBox
        Me.CheckBox86 = New System.Windows.Forms.CheckBox
        Me.CheckBox87 = New System.Windows.Forms.CheckBox
        Me.CheckBox88 = New System.Windows.Forms.CheckBox
        Me.CheckBox89 = New System.Windows.Forms.CheckBox
        Me.CheckBox90 = New System.Windows.Forms.CheckBox
        Me.CheckBox91 = New System.Windows.Forms.CheckBox
        Me.CheckBox92 = New System.Windows.Forms.CheckBox
        Me.CheckBox93 = New System.Windows.Forms.CheckBox
        Me.CheckBox94 = New System.Windows.Forms.CheckBox
        Me.CheckBox95 = New System.Windows.Forms.CheckBox
        Me.CheckBox96 = New System.Windows.Forms.CheckBox
        Me.CheckBox97 = New System.Windows.Forms.CheckBox
        Me.CheckBox98 = New System.Windows.Forms.CheckBox
        Me.CheckBox99 = New System.Windows.Forms.CheckBox
        Me.CheckBox100 = New System.Windows.Forms.CheckBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.fraCC = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTip = New System.Windows.Forms.Label
        Me.lblNat = New System.Windows.Forms.Label
        Me.Clave = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCta.SuspendLayout()
        Me.cmsCatSat.SuspendLayout()
        Me.cmsCatMon.SuspendLayout()
        CType(Me.grdCen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.fraCC.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(104, 96)
        Me.txtDesc.MaxLength = 80
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(432, 20)
        Me.txtDesc.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtDesc, "Descripción de la cuenta contable")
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
        Me.imlToolBar.Images.SetKeyName(14, "ATLConsumer.ico")
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ttbaSep1, Me.ToolBarButton10, Me.ConsultarCuentas, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton1, Me.Grabar, Me.ToolBarButton11, Me.Cancelar, Me.ToolBarButton13, Me.Borrar, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.AltaCec, Me.ToolBarButton14, Me.AsignaCec, Me.ToolBarButton12, Me.ImpArch})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(566, 28)
        Me.tbaPrincipal.TabIndex = 37
        '
        'ttbaSep1
        '
        Me.ttbaSep1.Name = "ttbaSep1"
        Me.ttbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ConsultarCuentas
        '
        Me.ConsultarCuentas.ImageIndex = 11
        Me.ConsultarCuentas.Name = "ConsultarCuentas"
        Me.ConsultarCuentas.ToolTipText = "Consultar catálogo de cuentas"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 5
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 6
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Cancelar"
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Borrar
        '
        Me.Borrar.ImageIndex = 7
        Me.Borrar.Name = "Borrar"
        Me.Borrar.ToolTipText = "Borrar"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'AltaCec
        '
        Me.AltaCec.ImageIndex = 12
        Me.AltaCec.Name = "AltaCec"
        Me.AltaCec.ToolTipText = "Alta de centros de costo"
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.Name = "ToolBarButton14"
        Me.ToolBarButton14.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AsignaCec
        '
        Me.AsignaCec.ImageIndex = 13
        Me.AsignaCec.Name = "AsignaCec"
        Me.AsignaCec.ToolTipText = "Asignar centros de costo"
        Me.AsignaCec.Visible = False
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ImpArch
        '
        Me.ImpArch.ImageIndex = 14
        Me.ImpArch.Name = "ImpArch"
        Me.ImpArch.ToolTipText = "Importar archivo"
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 394)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 38
        Me.PicLogo.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Cuenta contable"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Descripción"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.txtCc1)
        Me.fraCta.Controls.Add(Me.txtCc4)
        Me.fraCta.Controls.Add(Me.txtCc3)
        Me.fraCta.Controls.Add(Me.txtCc2)
        Me.fraCta.Location = New System.Drawing.Point(104, 16)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(144, 32)
        Me.fraCta.TabIndex = 0
        Me.fraCta.TabStop = False
        '
        'txtCc1
        '
        Me.txtCc1.ContextMenu = Me.cmnCatCta
        Me.txtCc1.Location = New System.Drawing.Point(8, 8)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Clic derecho para consultar cuentas")
        '
        'cmnCatCta
        '
        Me.cmnCatCta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConCatCta})
        '
        'cmnuConCatCta
        '
        Me.cmnuConCatCta.Index = 0
        Me.cmnuConCatCta.Text = "Consultar catálogo de cuentas"
        '
        'txtCc4
        '
        Me.txtCc4.Location = New System.Drawing.Point(104, 8)
        Me.txtCc4.MaxLength = 4
        Me.txtCc4.Name = "txtCc4"
        Me.txtCc4.Size = New System.Drawing.Size(32, 20)
        Me.txtCc4.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCc4, "SubCuenta3")
        '
        'txtCc3
        '
        Me.txtCc3.Location = New System.Drawing.Point(72, 8)
        Me.txtCc3.MaxLength = 4
        Me.txtCc3.Name = "txtCc3"
        Me.txtCc3.Size = New System.Drawing.Size(32, 20)
        Me.txtCc3.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCc3, "SubCuenta2")
        '
        'txtCc2
        '
        Me.txtCc2.Location = New System.Drawing.Point(40, 8)
        Me.txtCc2.MaxLength = 4
        Me.txtCc2.Name = "txtCc2"
        Me.txtCc2.Size = New System.Drawing.Size(32, 20)
        Me.txtCc2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCc2, "SubCuenta1")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Items.AddRange(New Object() {"Balance", "Resultados", "Orden"})
        Me.cmbTip.Location = New System.Drawing.Point(104, 227)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(88, 21)
        Me.cmbTip.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de cuenta")
        '
        'cmbNat
        '
        Me.cmbNat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNat.Items.AddRange(New Object() {"Deudora", "Acreedora"})
        Me.cmbNat.Location = New System.Drawing.Point(192, 227)
        Me.cmbNat.Name = "cmbNat"
        Me.cmbNat.Size = New System.Drawing.Size(80, 21)
        Me.cmbNat.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmbNat, "Naturaleza de la cuenta")
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(152, 8)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox10.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.CheckBox10, "Centro de costo")
        '
        'CheckBox9
        '
        Me.CheckBox9.Location = New System.Drawing.Point(136, 8)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox9.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "Centro de costo")
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(120, 8)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox8.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "Centro de costo")
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(104, 8)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox7.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "Centro de costo")
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(88, 8)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox6.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.CheckBox6, "Centro de costo")
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(72, 8)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox5.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.CheckBox5, "Centro de costo")
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(56, 8)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox4.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "Centro de costo")
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(40, 8)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox3.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Centro de costo")
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(24, 8)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox2.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "Centro de costo")
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(8, 8)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox1.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Centro de costo")
        '
        'lblSub2
        '
        Me.lblSub2.AutoSize = True
        Me.lblSub2.ForeColor = System.Drawing.Color.Green
        Me.lblSub2.Location = New System.Drawing.Point(256, 53)
        Me.lblSub2.Name = "lblSub2"
        Me.lblSub2.Size = New System.Drawing.Size(111, 13)
        Me.lblSub2.TabIndex = 55
        Me.lblSub2.Text = "MONEDA NACIONAL"
        Me.lblSub2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub2, "Sub Cuenta 2")
        '
        'lblSub1
        '
        Me.lblSub1.AutoSize = True
        Me.lblSub1.ForeColor = System.Drawing.Color.Blue
        Me.lblSub1.Location = New System.Drawing.Point(256, 38)
        Me.lblSub1.Name = "lblSub1"
        Me.lblSub1.Size = New System.Drawing.Size(48, 13)
        Me.lblSub1.TabIndex = 54
        Me.lblSub1.Text = "MATRIZ"
        Me.lblSub1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub1, "Sub Cuenta 1")
        '
        'lblMayor
        '
        Me.lblMayor.AutoSize = True
        Me.lblMayor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMayor.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblMayor.Location = New System.Drawing.Point(256, 24)
        Me.lblMayor.Name = "lblMayor"
        Me.lblMayor.Size = New System.Drawing.Size(57, 13)
        Me.lblMayor.TabIndex = 53
        Me.lblMayor.Text = "BANCOS"
        Me.lblMayor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMayor, "Cuenta de Mayor")
        '
        'lblSub3
        '
        Me.lblSub3.AutoSize = True
        Me.lblSub3.ForeColor = System.Drawing.Color.Red
        Me.lblSub3.Location = New System.Drawing.Point(256, 69)
        Me.lblSub3.Name = "lblSub3"
        Me.lblSub3.Size = New System.Drawing.Size(59, 13)
        Me.lblSub3.TabIndex = 56
        Me.lblSub3.Text = "BANAMEX"
        Me.lblSub3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub3, "Sub Cuenta 3")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Código Agrup SAT"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Codigo agupador del SAT")
        '
        'txtCodAgr
        '
        Me.txtCodAgr.ContextMenuStrip = Me.cmsCatSat
        Me.txtCodAgr.Location = New System.Drawing.Point(112, 50)
        Me.txtCodAgr.MaxLength = 6
        Me.txtCodAgr.Name = "txtCodAgr"
        Me.txtCodAgr.Size = New System.Drawing.Size(42, 20)
        Me.txtCodAgr.TabIndex = 4
        Me.txtCodAgr.Text = "252.17"
        Me.ToolTip1.SetToolTip(Me.txtCodAgr, "Clic derecho para consultar catálogo de código agrupador del SAT. 000000 = ignora" & _
                "r.")
        '
        'cmsCatSat
        '
        Me.cmsCatSat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConCatSat})
        Me.cmsCatSat.Name = "cmsCatSat"
        Me.cmsCatSat.Size = New System.Drawing.Size(216, 26)
        '
        'ConCatSat
        '
        Me.ConCatSat.Name = "ConCatSat"
        Me.ConCatSat.Size = New System.Drawing.Size(215, 22)
        Me.ConCatSat.Text = "Consultar catálogo del SAT"
        '
        'btnGrabarNivInf
        '
        Me.btnGrabarNivInf.Image = CType(resources.GetObject("btnGrabarNivInf.Image"), System.Drawing.Image)
        Me.btnGrabarNivInf.Location = New System.Drawing.Point(157, 48)
        Me.btnGrabarNivInf.Name = "btnGrabarNivInf"
        Me.btnGrabarNivInf.Size = New System.Drawing.Size(32, 23)
        Me.btnGrabarNivInf.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.btnGrabarNivInf, "Grabar código agrupador SAT en todos los niveles inferiores")
        Me.btnGrabarNivInf.UseVisualStyleBackColor = True
        '
        'lblMon
        '
        Me.lblMon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMon.Location = New System.Drawing.Point(8, 323)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(96, 20)
        Me.lblMon.TabIndex = 59
        Me.lblMon.Text = "Moneda"
        Me.lblMon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMon, "Moneda")
        '
        'txtMon
        '
        Me.txtMon.ContextMenuStrip = Me.cmsCatMon
        Me.txtMon.Location = New System.Drawing.Point(104, 323)
        Me.txtMon.MaxLength = 3
        Me.txtMon.Name = "txtMon"
        Me.txtMon.Size = New System.Drawing.Size(40, 20)
        Me.txtMon.TabIndex = 60
        Me.txtMon.Text = "MXN"
        Me.ToolTip1.SetToolTip(Me.txtMon, "Clave moneda SAT.  Clic derecho para consultar catálogo de monedas SAT")
        '
        'cmsCatMon
        '
        Me.cmsCatMon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem})
        Me.cmsCatMon.Name = "cmsCatMon"
        Me.cmsCatMon.Size = New System.Drawing.Size(265, 26)
        '
        'ConsultarCatalogoDeMonedasSATToolStripMenuItem
        '
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem.Name = "ConsultarCatalogoDeMonedasSATToolStripMenuItem"
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem.Text = "&Consultar catálogo de monedas SAT"
        '
        'lblDesMon
        '
        Me.lblDesMon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDesMon.Location = New System.Drawing.Point(144, 323)
        Me.lblDesMon.Name = "lblDesMon"
        Me.lblDesMon.Size = New System.Drawing.Size(392, 20)
        Me.lblDesMon.TabIndex = 61
        Me.lblDesMon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesMon, "Descripción de moneda")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 20)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "Solicitar Uuid"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label6, "Requisito del SAT cuando solicita auxiliar de folios")
        '
        'cmbStaUuid
        '
        Me.cmbStaUuid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStaUuid.FormattingEnabled = True
        Me.cmbStaUuid.Items.AddRange(New Object() {"No", "Si"})
        Me.cmbStaUuid.Location = New System.Drawing.Point(112, 69)
        Me.cmbStaUuid.Name = "cmbStaUuid"
        Me.cmbStaUuid.Size = New System.Drawing.Size(42, 21)
        Me.cmbStaUuid.TabIndex = 63
        Me.ToolTip1.SetToolTip(Me.cmbStaUuid, "Solicitar Uuid")
        '
        'btnGrabarNivInfUuid
        '
        Me.btnGrabarNivInfUuid.Image = CType(resources.GetObject("btnGrabarNivInfUuid.Image"), System.Drawing.Image)
        Me.btnGrabarNivInfUuid.Location = New System.Drawing.Point(157, 69)
        Me.btnGrabarNivInfUuid.Name = "btnGrabarNivInfUuid"
        Me.btnGrabarNivInfUuid.Size = New System.Drawing.Size(32, 23)
        Me.btnGrabarNivInfUuid.TabIndex = 64
        Me.ToolTip1.SetToolTip(Me.btnGrabarNivInfUuid, "Grabar status de solicitar Uuid en todos los niveles inferiores")
        Me.btnGrabarNivInfUuid.UseVisualStyleBackColor = True
        '
        'btnGrabarNivelInfCC
        '
        Me.btnGrabarNivelInfCC.Image = CType(resources.GetObject("btnGrabarNivelInfCC.Image"), System.Drawing.Image)
        Me.btnGrabarNivelInfCC.Location = New System.Drawing.Point(67, 162)
        Me.btnGrabarNivelInfCC.Name = "btnGrabarNivelInfCC"
        Me.btnGrabarNivelInfCC.Size = New System.Drawing.Size(32, 23)
        Me.btnGrabarNivelInfCC.TabIndex = 65
        Me.ToolTip1.SetToolTip(Me.btnGrabarNivelInfCC, "Grabar centro de costos en todos los niveles inferiores")
        Me.btnGrabarNivelInfCC.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.Location = New System.Drawing.Point(168, 8)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox11.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.CheckBox11, "Centro de costo")
        '
        'CheckBox12
        '
        Me.CheckBox12.Location = New System.Drawing.Point(184, 8)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox12.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.CheckBox12, "Centro de costo")
        '
        'CheckBox13
        '
        Me.CheckBox13.Location = New System.Drawing.Point(200, 8)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox13.TabIndex = 61
        Me.ToolTip1.SetToolTip(Me.CheckBox13, "Centro de costo")
        '
        'CheckBox14
        '
        Me.CheckBox14.Location = New System.Drawing.Point(216, 8)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox14.TabIndex = 62
        Me.ToolTip1.SetToolTip(Me.CheckBox14, "Centro de costo")
        '
        'CheckBox15
        '
        Me.CheckBox15.Location = New System.Drawing.Point(232, 8)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox15.TabIndex = 63
        Me.ToolTip1.SetToolTip(Me.CheckBox15, "Centro de costo")
        '
        'CheckBox16
        '
        Me.CheckBox16.Location = New System.Drawing.Point(248, 8)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox16.TabIndex = 64
        Me.ToolTip1.SetToolTip(Me.CheckBox16, "Centro de costo")
        '
        'CheckBox17
        '
        Me.CheckBox17.Location = New System.Drawing.Point(264, 8)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox17.TabIndex = 65
        Me.ToolTip1.SetToolTip(Me.CheckBox17, "Centro de costo")
        '
        'CheckBox18
        '
        Me.CheckBox18.Location = New System.Drawing.Point(280, 8)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox18.TabIndex = 66
        Me.ToolTip1.SetToolTip(Me.CheckBox18, "Centro de costo")
        '
        'CheckBox19
        '
        Me.CheckBox19.Location = New System.Drawing.Point(296, 8)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox19.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.CheckBox19, "Centro de costo")
        '
        'CheckBox20
        '
        Me.CheckBox20.Location = New System.Drawing.Point(312, 8)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox20.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.CheckBox20, "Centro de costo")
        '
        'CheckBox21
        '
        Me.CheckBox21.Location = New System.Drawing.Point(328, 8)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox21.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.CheckBox21, "Centro de costo")
        '
        'CheckBox22
        '
        Me.CheckBox22.Location = New System.Drawing.Point(344, 8)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox22.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.CheckBox22, "Centro de costo")
        '
        'CheckBox23
        '
        Me.CheckBox23.Location = New System.Drawing.Point(360, 8)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox23.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.CheckBox23, "Centro de costo")
        '
        'CheckBox24
        '
        Me.CheckBox24.Location = New System.Drawing.Point(376, 8)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox24.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.CheckBox24, "Centro de costo")
        '
        'CheckBox25
        '
        Me.CheckBox25.Location = New System.Drawing.Point(392, 8)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox25.TabIndex = 73
        Me.ToolTip1.SetToolTip(Me.CheckBox25, "Centro de costo")
        '
        'grdCen
        '
        Me.grdCen.CaptionForeColor = System.Drawing.Color.White
        Me.grdCen.CaptionVisible = False
        Me.grdCen.DataMember = ""
        Me.grdCen.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCen.Location = New System.Drawing.Point(273, 210)
        Me.grdCen.Name = "grdCen"
        Me.grdCen.ReadOnly = True
        Me.grdCen.SelectionBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.grdCen.Size = New System.Drawing.Size(248, 111)
        Me.grdCen.TabIndex = 51
        Me.grdCen.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCen, "Doble click para seleccionar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCen
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Nombre})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdCen"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'CheckBox26
        '
        Me.CheckBox26.Location = New System.Drawing.Point(8, 24)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox26.TabIndex = 74
        Me.ToolTip1.SetToolTip(Me.CheckBox26, "Centro de costo")
        '
        'CheckBox27
        '
        Me.CheckBox27.Location = New System.Drawing.Point(24, 24)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox27.TabIndex = 75
        Me.ToolTip1.SetToolTip(Me.CheckBox27, "Centro de costo")
        '
        'CheckBox28
        '
        Me.CheckBox28.Location = New System.Drawing.Point(40, 24)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox28.TabIndex = 76
        Me.ToolTip1.SetToolTip(Me.CheckBox28, "Centro de costo")
        '
        'CheckBox29
        '
        Me.CheckBox29.Location = New System.Drawing.Point(56, 24)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox29.TabIndex = 77
        Me.ToolTip1.SetToolTip(Me.CheckBox29, "Centro de costo")
        '
        'CheckBox30
        '
        Me.CheckBox30.Location = New System.Drawing.Point(72, 24)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox30.TabIndex = 78
        Me.ToolTip1.SetToolTip(Me.CheckBox30, "Centro de costo")
        '
        'CheckBox31
        '
        Me.CheckBox31.Location = New System.Drawing.Point(88, 24)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox31.TabIndex = 79
        Me.ToolTip1.SetToolTip(Me.CheckBox31, "Centro de costo")
        '
        'CheckBox32
        '
        Me.CheckBox32.Location = New System.Drawing.Point(104, 24)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox32.TabIndex = 80
        Me.ToolTip1.SetToolTip(Me.CheckBox32, "Centro de costo")
        '
        'CheckBox33
        '
        Me.CheckBox33.Location = New System.Drawing.Point(120, 24)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox33.TabIndex = 81
        Me.ToolTip1.SetToolTip(Me.CheckBox33, "Centro de costo")
        '
        'CheckBox34
        '
        Me.CheckBox34.Location = New System.Drawing.Point(136, 24)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox34.TabIndex = 82
        Me.ToolTip1.SetToolTip(Me.CheckBox34, "Centro de costo")
        '
        'CheckBox35
        '
        Me.CheckBox35.Location = New System.Drawing.Point(152, 24)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox35.TabIndex = 83
        Me.ToolTip1.SetToolTip(Me.CheckBox35, "Centro de costo")
        '
        'CheckBox36
        '
        Me.CheckBox36.Location = New System.Drawing.Point(168, 24)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox36.TabIndex = 84
        Me.ToolTip1.SetToolTip(Me.CheckBox36, "Centro de costo")
        '
        'CheckBox37
        '
        Me.CheckBox37.Location = New System.Drawing.Point(184, 24)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox37.TabIndex = 85
        Me.ToolTip1.SetToolTip(Me.CheckBox37, "Centro de costo")
        '
        'CheckBox38
        '
        Me.CheckBox38.Location = New System.Drawing.Point(200, 24)
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox38.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox38.TabIndex = 86
        Me.ToolTip1.SetToolTip(Me.CheckBox38, "Centro de costo")
        '
        'CheckBox39
        '
        Me.CheckBox39.Location = New System.Drawing.Point(216, 24)
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox39.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox39.TabIndex = 87
        Me.ToolTip1.SetToolTip(Me.CheckBox39, "Centro de costo")
        '
        'CheckBox40
        '
        Me.CheckBox40.Location = New System.Drawing.Point(232, 24)
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox40.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox40.TabIndex = 88
        Me.ToolTip1.SetToolTip(Me.CheckBox40, "Centro de costo")
        '
        'CheckBox41
        '
        Me.CheckBox41.Location = New System.Drawing.Point(248, 24)
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox41.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox41.TabIndex = 89
        Me.ToolTip1.SetToolTip(Me.CheckBox41, "Centro de costo")
        '
        'CheckBox42
        '
        Me.CheckBox42.Location = New System.Drawing.Point(264, 24)
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox42.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.CheckBox42, "Centro de costo")
        '
        'CheckBox43
        '
        Me.CheckBox43.Location = New System.Drawing.Point(280, 24)
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox43.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox43.TabIndex = 91
        Me.ToolTip1.SetToolTip(Me.CheckBox43, "Centro de costo")
        '
        'CheckBox44
        '
        Me.CheckBox44.Location = New System.Drawing.Point(296, 24)
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox44.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox44.TabIndex = 92
        Me.ToolTip1.SetToolTip(Me.CheckBox44, "Centro de costo")
        '
        'CheckBox45
        '
        Me.CheckBox45.Location = New System.Drawing.Point(312, 24)
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox45.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox45.TabIndex = 93
        Me.ToolTip1.SetToolTip(Me.CheckBox45, "Centro de costo")
        '
        'CheckBox46
        '
        Me.CheckBox46.Location = New System.Drawing.Point(328, 24)
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox46.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox46.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.CheckBox46, "Centro de costo")
        '
        'CheckBox47
        '
        Me.CheckBox47.Location = New System.Drawing.Point(344, 24)
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox47.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox47.TabIndex = 95
        Me.ToolTip1.SetToolTip(Me.CheckBox47, "Centro de costo")
        '
        'CheckBox48
        '
        Me.CheckBox48.Location = New System.Drawing.Point(360, 24)
        Me.CheckBox48.Name = "CheckBox48"
        Me.CheckBox48.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox48.TabIndex = 96
        Me.ToolTip1.SetToolTip(Me.CheckBox48, "Centro de costo")
        '
        'CheckBox49
        '
        Me.CheckBox49.Location = New System.Drawing.Point(376, 24)
        Me.CheckBox49.Name = "CheckBox49"
        Me.CheckBox49.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox49.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.CheckBox49, "Centro de costo")
        '
        'CheckBox50
        '
        Me.CheckBox50.Location = New System.Drawing.Point(392, 24)
        Me.CheckBox50.Name = "CheckBox50"
        Me.CheckBox50.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox50.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.CheckBox50, "Centro de costo")
        '
        'CheckBox51
        '
        Me.CheckBox51.Location = New System.Drawing.Point(8, 40)
        Me.CheckBox51.Name = "CheckBox51"
        Me.CheckBox51.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox51.TabIndex = 99
        Me.ToolTip1.SetToolTip(Me.CheckBox51, "Centro de costo")
        '
        'CheckBox52
        '
        Me.CheckBox52.Location = New System.Drawing.Point(24, 40)
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox52.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox52.TabIndex = 100
        Me.ToolTip1.SetToolTip(Me.CheckBox52, "Centro de costo")
        '
        'CheckBox53
        '
        Me.CheckBox53.Location = New System.Drawing.Point(40, 40)
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox53.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox53.TabIndex = 101
        Me.ToolTip1.SetToolTip(Me.CheckBox53, "Centro de costo")
        '
        'CheckBox54
        '
        Me.CheckBox54.Location = New System.Drawing.Point(56, 40)
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBox54.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox54.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.CheckBox54, "Centro de costo")
        '
        'CheckBox55
        '
        Me.CheckBox55.Location = New System.Drawing.Point(72, 40)
        Me.CheckBox55.Name = "CheckBox55"
        Me.CheckBox55.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox55.TabIndex = 103
        Me.ToolTip1.SetToolTip(Me.CheckBox55, "Centro de costo")
        '
        'CheckBox56
        '
        Me.CheckBox56.Location = New System.Drawing.Point(88, 40)
        Me.CheckBox56.Name = "CheckBox56"
        Me.CheckBox56.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox56.TabIndex = 104
        Me.ToolTip1.SetToolTip(Me.CheckBox56, "Centro de costo")
        '
        'CheckBox57
        '
        Me.CheckBox57.Location = New System.Drawing.Point(104, 40)
        Me.CheckBox57.Name = "CheckBox57"
        Me.CheckBox57.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox57.TabIndex = 105
        Me.ToolTip1.SetToolTip(Me.CheckBox57, "Centro de costo")
        '
        'CheckBox58
        '
        Me.CheckBox58.Location = New System.Drawing.Point(120, 40)
        Me.CheckBox58.Name = "CheckBox58"
        Me.CheckBox58.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox58.TabIndex = 106
        Me.ToolTip1.SetToolTip(Me.CheckBox58, "Centro de costo")
        '
        'CheckBox59
        '
        Me.CheckBox59.Location = New System.Drawing.Point(136, 40)
        Me.CheckBox59.Name = "CheckBox59"
        Me.CheckBox59.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox59.TabIndex = 107
        Me.ToolTip1.SetToolTip(Me.CheckBox59, "Centro de costo")
        '
        'CheckBox60
        '
        Me.CheckBox60.Location = New System.Drawing.Point(152, 40)
        Me.CheckBox60.Name = "CheckBox60"
        Me.CheckBox60.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox60.TabIndex = 108
        Me.ToolTip1.SetToolTip(Me.CheckBox60, "Centro de costo")
        '
        'CheckBox61
        '
        Me.CheckBox61.Location = New System.Drawing.Point(168, 40)
        Me.CheckBox61.Name = "CheckBox61"
        Me.CheckBox61.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox61.TabIndex = 109
        Me.ToolTip1.SetToolTip(Me.CheckBox61, "Centro de costo")
        '
        'CheckBox62
        '
        Me.CheckBox62.Location = New System.Drawing.Point(184, 40)
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox62.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox62.TabIndex = 110
        Me.ToolTip1.SetToolTip(Me.CheckBox62, "Centro de costo")
        '
        'CheckBox63
        '
        Me.CheckBox63.Location = New System.Drawing.Point(200, 40)
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox63.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox63.TabIndex = 111
        Me.ToolTip1.SetToolTip(Me.CheckBox63, "Centro de costo")
        '
        'CheckBox64
        '
        Me.CheckBox64.Location = New System.Drawing.Point(216, 40)
        Me.CheckBox64.Name = "CheckBox64"
        Me.CheckBox64.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox64.TabIndex = 112
        Me.ToolTip1.SetToolTip(Me.CheckBox64, "Centro de costo")
        '
        'CheckBox65
        '
        Me.CheckBox65.Location = New System.Drawing.Point(232, 40)
        Me.CheckBox65.Name = "CheckBox65"
        Me.CheckBox65.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox65.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.CheckBox65, "Centro de costo")
        '
        'CheckBox66
        '
        Me.CheckBox66.Location = New System.Drawing.Point(248, 40)
        Me.CheckBox66.Name = "CheckBox66"
        Me.CheckBox66.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox66.TabIndex = 114
        Me.ToolTip1.SetToolTip(Me.CheckBox66, "Centro de costo")
        '
        'CheckBox67
        '
        Me.CheckBox67.Location = New System.Drawing.Point(264, 40)
        Me.CheckBox67.Name = "CheckBox67"
        Me.CheckBox67.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox67.TabIndex = 115
        Me.ToolTip1.SetToolTip(Me.CheckBox67, "Centro de costo")
        '
        'CheckBox68
        '
        Me.CheckBox68.Location = New System.Drawing.Point(280, 40)
        Me.CheckBox68.Name = "CheckBox68"
        Me.CheckBox68.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox68.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.CheckBox68, "Centro de costo")
        '
        'CheckBox69
        '
        Me.CheckBox69.Location = New System.Drawing.Point(296, 40)
        Me.CheckBox69.Name = "CheckBox69"
        Me.CheckBox69.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox69.TabIndex = 117
        Me.ToolTip1.SetToolTip(Me.CheckBox69, "Centro de costo")
        '
        'CheckBox70
        '
        Me.CheckBox70.Location = New System.Drawing.Point(312, 40)
        Me.CheckBox70.Name = "CheckBox70"
        Me.CheckBox70.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox70.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.CheckBox70, "Centro de costo")
        '
        'CheckBox71
        '
        Me.CheckBox71.Location = New System.Drawing.Point(328, 40)
        Me.CheckBox71.Name = "CheckBox71"
        Me.CheckBox71.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox71.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.CheckBox71, "Centro de costo")
        '
        'CheckBox72
        '
        Me.CheckBox72.Location = New System.Drawing.Point(344, 40)
        Me.CheckBox72.Name = "CheckBox72"
        Me.CheckBox72.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox72.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.CheckBox72, "Centro de costo")
        '
        'CheckBox73
        '
        Me.CheckBox73.Location = New System.Drawing.Point(360, 40)
        Me.CheckBox73.Name = "CheckBox73"
        Me.CheckBox73.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox73.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.CheckBox73, "Centro de costo")
        '
        'CheckBox74
        '
        Me.CheckBox74.Location = New System.Drawing.Point(376, 40)
        Me.CheckBox74.Name = "CheckBox74"
        Me.CheckBox74.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox74.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.CheckBox74, "Centro de costo")
        '
        'CheckBox75
        '
        Me.CheckBox75.Location = New System.Drawing.Point(392, 40)
        Me.CheckBox75.Name = "CheckBox75"
        Me.CheckBox75.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox75.TabIndex = 123
        Me.ToolTip1.SetToolTip(Me.CheckBox75, "Centro de costo")
        '
        'CheckBox76
        '
        Me.CheckBox76.Location = New System.Drawing.Point(8, 56)
        Me.CheckBox76.Name = "CheckBox76"
        Me.CheckBox76.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox76.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.CheckBox76, "Centro de costo")
        '
        'CheckBox77
        '
        Me.CheckBox77.Location = New System.Drawing.Point(24, 56)
        Me.CheckBox77.Name = "CheckBox77"
        Me.CheckBox77.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox77.TabIndex = 125
        Me.ToolTip1.SetToolTip(Me.CheckBox77, "Centro de costo")
        '
        'CheckBox78
        '
        Me.CheckBox78.Location = New System.Drawing.Point(40, 56)
        Me.CheckBox78.Name = "CheckBox78"
        Me.CheckBox78.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox78.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.CheckBox78, "Centro de costo")
        '
        'CheckBox79
        '
        Me.CheckBox79.Location = New System.Drawing.Point(56, 56)
        Me.CheckBox79.Name = "CheckBox79"
        Me.CheckBox79.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox79.TabIndex = 127
        Me.ToolTip1.SetToolTip(Me.CheckBox79, "Centro de costo")
        '
        'CheckBox80
        '
        Me.CheckBox80.Location = New System.Drawing.Point(72, 56)
        Me.CheckBox80.Name = "CheckBox80"
        Me.CheckBox80.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox80.TabIndex = 128
        Me.ToolTip1.SetToolTip(Me.CheckBox80, "Centro de costo")
        '
        'CheckBox81
        '
        Me.CheckBox81.Location = New System.Drawing.Point(88, 56)
        Me.CheckBox81.Name = "CheckBox81"
        Me.CheckBox81.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox81.TabIndex = 129
        Me.ToolTip1.SetToolTip(Me.CheckBox81, "Centro de costo")
        '
        'CheckBox82
        '
        Me.CheckBox82.Location = New System.Drawing.Point(104, 56)
        Me.CheckBox82.Name = "CheckBox82"
        Me.CheckBox82.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox82.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.CheckBox82, "Centro de costo")
        '
        'CheckBox83
        '
        Me.CheckBox83.Location = New System.Drawing.Point(120, 56)
        Me.CheckBox83.Name = "CheckBox83"
        Me.CheckBox83.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox83.TabIndex = 131
        Me.ToolTip1.SetToolTip(Me.CheckBox83, "Centro de costo")
        '
        'CheckBox84
        '
        Me.CheckBox84.Location = New System.Drawing.Point(136, 56)
        Me.CheckBox84.Name = "CheckBox84"
        Me.CheckBox84.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox84.TabIndex = 132
        Me.ToolTip1.SetToolTip(Me.CheckBox84, "Centro de costo")
        '
        'CheckBox85
        '
        Me.CheckBox85.Location = New System.Drawing.Point(152, 56)
        Me.CheckBox85.Name = "CheckBox85"
        Me.CheckBox85.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox85.TabIndex = 133
        Me.ToolTip1.SetToolTip(Me.CheckBox85, "Centro de costo")
        '
        'CheckBox86
        '
        Me.CheckBox86.Location = New System.Drawing.Point(168, 56)
        Me.CheckBox86.Name = "CheckBox86"
        Me.CheckBox86.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox86.TabIndex = 134
        Me.ToolTip1.SetToolTip(Me.CheckBox86, "Centro de costo")
        '
        'CheckBox87
        '
        Me.CheckBox87.Location = New System.Drawing.Point(184, 56)
        Me.CheckBox87.Name = "CheckBox87"
        Me.CheckBox87.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox87.TabIndex = 135
        Me.ToolTip1.SetToolTip(Me.CheckBox87, "Centro de costo")
        '
        'CheckBox88
        '
        Me.CheckBox88.Location = New System.Drawing.Point(200, 56)
        Me.CheckBox88.Name = "CheckBox88"
        Me.CheckBox88.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox88.TabIndex = 136
        Me.ToolTip1.SetToolTip(Me.CheckBox88, "Centro de costo")
        '
        'CheckBox89
        '
        Me.CheckBox89.Location = New System.Drawing.Point(216, 56)
        Me.CheckBox89.Name = "CheckBox89"
        Me.CheckBox89.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox89.TabIndex = 137
        Me.ToolTip1.SetToolTip(Me.CheckBox89, "Centro de costo")
        '
        'CheckBox90
        '
        Me.CheckBox90.Location = New System.Drawing.Point(232, 56)
        Me.CheckBox90.Name = "CheckBox90"
        Me.CheckBox90.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox90.TabIndex = 138
        Me.ToolTip1.SetToolTip(Me.CheckBox90, "Centro de costo")
        '
        'CheckBox91
        '
        Me.CheckBox91.Location = New System.Drawing.Point(248, 56)
        Me.CheckBox91.Name = "CheckBox91"
        Me.CheckBox91.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox91.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.CheckBox91, "Centro de costo")
        '
        'CheckBox92
        '
        Me.CheckBox92.Location = New System.Drawing.Point(264, 56)
        Me.CheckBox92.Name = "CheckBox92"
        Me.CheckBox92.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox92.TabIndex = 140
        Me.ToolTip1.SetToolTip(Me.CheckBox92, "Centro de costo")
        '
        'CheckBox93
        '
        Me.CheckBox93.Location = New System.Drawing.Point(280, 56)
        Me.CheckBox93.Name = "CheckBox93"
        Me.CheckBox93.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox93.TabIndex = 141
        Me.ToolTip1.SetToolTip(Me.CheckBox93, "Centro de costo")
        '
        'CheckBox94
        '
        Me.CheckBox94.Location = New System.Drawing.Point(296, 56)
        Me.CheckBox94.Name = "CheckBox94"
        Me.CheckBox94.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox94.TabIndex = 142
        Me.ToolTip1.SetToolTip(Me.CheckBox94, "Centro de costo")
        '
        'CheckBox95
        '
        Me.CheckBox95.Location = New System.Drawing.Point(312, 56)
        Me.CheckBox95.Name = "CheckBox95"
        Me.CheckBox95.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox95.TabIndex = 143
        Me.ToolTip1.SetToolTip(Me.CheckBox95, "Centro de costo")
        '
        'CheckBox96
        '
        Me.CheckBox96.Location = New System.Drawing.Point(328, 56)
        Me.CheckBox96.Name = "CheckBox96"
        Me.CheckBox96.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox96.TabIndex = 144
        Me.ToolTip1.SetToolTip(Me.CheckBox96, "Centro de costo")
        '
        'CheckBox97
        '
        Me.CheckBox97.Location = New System.Drawing.Point(344, 56)
        Me.CheckBox97.Name = "CheckBox97"
        Me.CheckBox97.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox97.TabIndex = 145
        Me.ToolTip1.SetToolTip(Me.CheckBox97, "Centro de costo")
        '
        'CheckBox98
        '
        Me.CheckBox98.Location = New System.Drawing.Point(360, 56)
        Me.CheckBox98.Name = "CheckBox98"
        Me.CheckBox98.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox98.TabIndex = 146
        Me.ToolTip1.SetToolTip(Me.CheckBox98, "Centro de costo")
        '
        'CheckBox99
        '
        Me.CheckBox99.Location = New System.Drawing.Point(376, 56)
        Me.CheckBox99.Name = "CheckBox99"
        Me.CheckBox99.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox99.TabIndex = 147
        Me.ToolTip1.SetToolTip(Me.CheckBox99, "Centro de costo")
        '
        'CheckBox100
        '
        Me.CheckBox100.Location = New System.Drawing.Point(392, 56)
        Me.CheckBox100.Name = "CheckBox100"
        Me.CheckBox100.Size = New System.Drawing.Size(16, 16)
        Me.CheckBox100.TabIndex = 148
        Me.ToolTip1.SetToolTip(Me.CheckBox100, "Centro de costo")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 421)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(566, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnGrabarNivelInfCC)
        Me.GroupBox1.Controls.Add(Me.btnGrabarNivInfUuid)
        Me.GroupBox1.Controls.Add(Me.cmbStaUuid)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblDesMon)
        Me.GroupBox1.Controls.Add(Me.txtMon)
        Me.GroupBox1.Controls.Add(Me.lblMon)
        Me.GroupBox1.Controls.Add(Me.btnGrabarNivInf)
        Me.GroupBox1.Controls.Add(Me.txtCodAgr)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblSub3)
        Me.GroupBox1.Controls.Add(Me.lblSub2)
        Me.GroupBox1.Controls.Add(Me.lblSub1)
        Me.GroupBox1.Controls.Add(Me.lblMayor)
        Me.GroupBox1.Controls.Add(Me.lblMsg)
        Me.GroupBox1.Controls.Add(Me.grdCen)
        Me.GroupBox1.Controls.Add(Me.fraCC)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.fraCta)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDesc)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblTip)
        Me.GroupBox1.Controls.Add(Me.cmbTip)
        Me.GroupBox1.Controls.Add(Me.cmbNat)
        Me.GroupBox1.Controls.Add(Me.lblNat)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(552, 353)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(111, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(247, 12)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "Posicionar en el checkbox para visualizar el centro de costo"
        '
        'lblMsg
        '
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsg.Location = New System.Drawing.Point(248, 21)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(288, 67)
        Me.lblMsg.TabIndex = 52
        '
        'fraCC
        '
        Me.fraCC.Controls.Add(Me.CheckBox100)
        Me.fraCC.Controls.Add(Me.CheckBox99)
        Me.fraCC.Controls.Add(Me.CheckBox98)
        Me.fraCC.Controls.Add(Me.CheckBox97)
        Me.fraCC.Controls.Add(Me.CheckBox96)
        Me.fraCC.Controls.Add(Me.CheckBox95)
        Me.fraCC.Controls.Add(Me.CheckBox94)
        Me.fraCC.Controls.Add(Me.CheckBox93)
        Me.fraCC.Controls.Add(Me.CheckBox92)
        Me.fraCC.Controls.Add(Me.CheckBox91)
        Me.fraCC.Controls.Add(Me.CheckBox90)
        Me.fraCC.Controls.Add(Me.CheckBox89)
        Me.fraCC.Controls.Add(Me.CheckBox88)
        Me.fraCC.Controls.Add(Me.CheckBox87)
        Me.fraCC.Controls.Add(Me.CheckBox86)
        Me.fraCC.Controls.Add(Me.CheckBox85)
        Me.fraCC.Controls.Add(Me.CheckBox84)
        Me.fraCC.Controls.Add(Me.CheckBox83)
        Me.fraCC.Controls.Add(Me.CheckBox82)
        Me.fraCC.Controls.Add(Me.CheckBox81)
        Me.fraCC.Controls.Add(Me.CheckBox80)
        Me.fraCC.Controls.Add(Me.CheckBox79)
        Me.fraCC.Controls.Add(Me.CheckBox78)
        Me.fraCC.Controls.Add(Me.CheckBox77)
        Me.fraCC.Controls.Add(Me.CheckBox76)
        Me.fraCC.Controls.Add(Me.CheckBox75)
        Me.fraCC.Controls.Add(Me.CheckBox74)
        Me.fraCC.Controls.Add(Me.CheckBox73)
        Me.fraCC.Controls.Add(Me.CheckBox72)
        Me.fraCC.Controls.Add(Me.CheckBox71)
        Me.fraCC.Controls.Add(Me.CheckBox70)
        Me.fraCC.Controls.Add(Me.CheckBox69)
        Me.fraCC.Controls.Add(Me.CheckBox68)
        Me.fraCC.Controls.Add(Me.CheckBox67)
        Me.fraCC.Controls.Add(Me.CheckBox66)
        Me.fraCC.Controls.Add(Me.CheckBox65)
        Me.fraCC.Controls.Add(Me.CheckBox64)
        Me.fraCC.Controls.Add(Me.CheckBox63)
        Me.fraCC.Controls.Add(Me.CheckBox62)
        Me.fraCC.Controls.Add(Me.CheckBox61)
        Me.fraCC.Controls.Add(Me.CheckBox60)
        Me.fraCC.Controls.Add(Me.CheckBox59)
        Me.fraCC.Controls.Add(Me.CheckBox58)
        Me.fraCC.Controls.Add(Me.CheckBox57)
        Me.fraCC.Controls.Add(Me.CheckBox56)
        Me.fraCC.Controls.Add(Me.CheckBox55)
        Me.fraCC.Controls.Add(Me.CheckBox54)
        Me.fraCC.Controls.Add(Me.CheckBox53)
        Me.fraCC.Controls.Add(Me.CheckBox52)
        Me.fraCC.Controls.Add(Me.CheckBox51)
        Me.fraCC.Controls.Add(Me.CheckBox50)
        Me.fraCC.Controls.Add(Me.CheckBox49)
        Me.fraCC.Controls.Add(Me.CheckBox48)
        Me.fraCC.Controls.Add(Me.CheckBox47)
        Me.fraCC.Controls.Add(Me.CheckBox46)
        Me.fraCC.Controls.Add(Me.CheckBox45)
        Me.fraCC.Controls.Add(Me.CheckBox44)
        Me.fraCC.Controls.Add(Me.CheckBox43)
        Me.fraCC.Controls.Add(Me.CheckBox42)
        Me.fraCC.Controls.Add(Me.CheckBox41)
        Me.fraCC.Controls.Add(Me.CheckBox40)
        Me.fraCC.Controls.Add(Me.CheckBox39)
        Me.fraCC.Controls.Add(Me.CheckBox38)
        Me.fraCC.Controls.Add(Me.CheckBox37)
        Me.fraCC.Controls.Add(Me.CheckBox36)
        Me.fraCC.Controls.Add(Me.CheckBox35)
        Me.fraCC.Controls.Add(Me.CheckBox34)
        Me.fraCC.Controls.Add(Me.CheckBox33)
        Me.fraCC.Controls.Add(Me.CheckBox32)
        Me.fraCC.Controls.Add(Me.CheckBox31)
        Me.fraCC.Controls.Add(Me.CheckBox30)
        Me.fraCC.Controls.Add(Me.CheckBox29)
        Me.fraCC.Controls.Add(Me.CheckBox28)
        Me.fraCC.Controls.Add(Me.CheckBox27)
        Me.fraCC.Controls.Add(Me.CheckBox26)
        Me.fraCC.Controls.Add(Me.CheckBox25)
        Me.fraCC.Controls.Add(Me.CheckBox24)
        Me.fraCC.Controls.Add(Me.CheckBox23)
        Me.fraCC.Controls.Add(Me.CheckBox22)
        Me.fraCC.Controls.Add(Me.CheckBox21)
        Me.fraCC.Controls.Add(Me.CheckBox20)
        Me.fraCC.Controls.Add(Me.CheckBox19)
        Me.fraCC.Controls.Add(Me.CheckBox18)
        Me.fraCC.Controls.Add(Me.CheckBox17)
        Me.fraCC.Controls.Add(Me.CheckBox16)
        Me.fraCC.Controls.Add(Me.CheckBox15)
        Me.fraCC.Controls.Add(Me.CheckBox14)
        Me.fraCC.Controls.Add(Me.CheckBox13)
        Me.fraCC.Controls.Add(Me.CheckBox12)
        Me.fraCC.Controls.Add(Me.CheckBox11)
        Me.fraCC.Controls.Add(Me.CheckBox10)
        Me.fraCC.Controls.Add(Me.CheckBox9)
        Me.fraCC.Controls.Add(Me.CheckBox8)
        Me.fraCC.Controls.Add(Me.CheckBox7)
        Me.fraCC.Controls.Add(Me.CheckBox6)
        Me.fraCC.Controls.Add(Me.CheckBox5)
        Me.fraCC.Controls.Add(Me.CheckBox4)
        Me.fraCC.Controls.Add(Me.CheckBox3)
        Me.fraCC.Controls.Add(Me.CheckBox2)
        Me.fraCC.Controls.Add(Me.CheckBox1)
        Me.fraCC.Location = New System.Drawing.Point(104, 131)
        Me.fraCC.Name = "fraCC"
        Me.fraCC.Size = New System.Drawing.Size(415, 76)
        Me.fraCC.TabIndex = 49
        Me.fraCC.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 20)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Centros de costo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTip
        '
        Me.lblTip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTip.Location = New System.Drawing.Point(104, 211)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(88, 16)
        Me.lblTip.TabIndex = 42
        Me.lblTip.Text = "Tipo de cuenta"
        Me.lblTip.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNat
        '
        Me.lblNat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNat.Location = New System.Drawing.Point(192, 211)
        Me.lblNat.Name = "lblNat"
        Me.lblNat.Size = New System.Drawing.Size(80, 16)
        Me.lblNat.TabIndex = 44
        Me.lblNat.Text = "Naturaleza"
        Me.lblNat.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Clave"
        Me.Clave.MappingName = "CntCec_Clave"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 40
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "          Centros de costo"
        Me.Nombre.MappingName = "CntCec_Nombre"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 150
        '
        'frmCnt_AltaCtaContab
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(566, 437)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_AltaCtaContab"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Alta de Cuenta Contable"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCta.ResumeLayout(False)
        Me.fraCta.PerformLayout()
        Me.cmsCatSat.ResumeLayout(False)
        Me.cmsCatMon.ResumeLayout(False)
        CType(Me.grdCen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fraCC.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
