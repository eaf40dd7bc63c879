Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Namespace TeldeLio
Partial Public Class frmCnt_ConsultarPolsRes
	Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_ConsultarPolsRes))
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdPol = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkFilDia = New System.Windows.Forms.CheckBox()
        Me.lblFecImp = New System.Windows.Forms.Label()
        Me.dtpFecImp = New System.Windows.Forms.DateTimePicker()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.CraeXml = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.ValidarXml = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.CrearTxt2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.ExhibeTxt = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblHab = New System.Windows.Forms.Label()
        Me.lblDeb = New System.Windows.Forms.Label()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbAno = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbMes = New System.Windows.Forms.ComboBox()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtXml = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbTipSol = New System.Windows.Forms.ComboBox()
        Me.txtNumOrd = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtNumTra = New System.Windows.Forms.TextBox()
        Me.chkPolDif = New System.Windows.Forms.CheckBox()
        Me.lblExt = New System.Windows.Forms.Label()
        Me.txtArch = New System.Windows.Forms.TextBox()
        Me.chkExpInn = New System.Windows.Forms.CheckBox()
        Me.chkExpCom = New System.Windows.Forms.CheckBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Descripcion = New DataGridTextBoxColumnNoActiveCell()
        Me.Haber = New DataGridTextBoxColumnNoActiveCell()
        Me.Debe = New DataGridTextBoxColumnNoActiveCell()
        Me.Fecha = New DataGridTextBoxColumnNoActiveCell()
        Me.Transac = New DataGridTextBoxColumnNoActiveCell()
        Me.Tipo = New DataGridTextBoxColumnNoActiveCell()
        Me.Poliza = New DataGridTextBoxColumnNoActiveCell()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdPol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(125, 557)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 79
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdPol)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(747, 521)
        Me.GroupBox1.TabIndex = 77
        Me.GroupBox1.TabStop = False
        '
        'grdPol
        '
        Me.grdPol.CaptionForeColor = System.Drawing.Color.White
        Me.grdPol.CaptionText = "POLIZAS"
        Me.grdPol.DataMember = ""
        Me.grdPol.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPol.Location = New System.Drawing.Point(8, 8)
        Me.grdPol.Name = "grdPol"
        Me.grdPol.ReadOnly = True
        Me.grdPol.Size = New System.Drawing.Size(731, 507)
        Me.grdPol.TabIndex = 57
        Me.grdPol.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdPol
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabPol"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(549, 606)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox2.TabIndex = 74
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Póliza"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(64, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Búsqueda por póliza")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkFilDia)
        Me.GroupBox3.Controls.Add(Me.lblFecImp)
        Me.GroupBox3.Controls.Add(Me.dtpFecImp)
        Me.GroupBox3.Location = New System.Drawing.Point(635, 606)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(120, 48)
        Me.GroupBox3.TabIndex = 80
        Me.GroupBox3.TabStop = False
        '
        'chkFilDia
        '
        Me.chkFilDia.AutoSize = True
        Me.chkFilDia.Location = New System.Drawing.Point(100, 28)
        Me.chkFilDia.Name = "chkFilDia"
        Me.chkFilDia.Size = New System.Drawing.Size(15, 14)
        Me.chkFilDia.TabIndex = 181
        Me.ToolTip1.SetToolTip(Me.chkFilDia, "Filtrar por día")
        Me.chkFilDia.UseVisualStyleBackColor = True
        '
        'lblFecImp
        '
        Me.lblFecImp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFecImp.Location = New System.Drawing.Point(8, 8)
        Me.lblFecImp.Name = "lblFecImp"
        Me.lblFecImp.Size = New System.Drawing.Size(88, 16)
        Me.lblFecImp.TabIndex = 60
        Me.lblFecImp.Text = "Impresión"
        Me.lblFecImp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dtpFecImp
        '
        Me.dtpFecImp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecImp.Location = New System.Drawing.Point(8, 24)
        Me.dtpFecImp.Name = "dtpFecImp"
        Me.dtpFecImp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dtpFecImp.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecImp.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFecImp, "Fecha de impresión")
        Me.dtpFecImp.Value = New Date(2007, 10, 9, 11, 4, 36, 468)
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Imprimir, Me.ToolBarButton2, Me.CraeXml, Me.ToolBarButton6, Me.ValidarXml, Me.ToolBarButton5, Me.CrearTxt2, Me.ToolBarButton7, Me.ExhibeTxt, Me.ToolBarButton8, Me.ToolBarButton9})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(760, 28)
        Me.tbaPrincipal.TabIndex = 75
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ExhibeTodo
        '
        Me.ExhibeTodo.ImageIndex = 3
        Me.ExhibeTodo.Name = "ExhibeTodo"
        Me.ExhibeTodo.ToolTipText = "Exhibe Todo"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'CraeXml
        '
        Me.CraeXml.ImageIndex = 5
        Me.CraeXml.Name = "CraeXml"
        Me.CraeXml.ToolTipText = "Crear archivo Xml"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ValidarXml
        '
        Me.ValidarXml.ImageIndex = 8
        Me.ValidarXml.Name = "ValidarXml"
        Me.ValidarXml.ToolTipText = "Validar Xml en SAT"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'CrearTxt2
        '
        Me.CrearTxt2.ImageIndex = 6
        Me.CrearTxt2.Name = "CrearTxt2"
        Me.CrearTxt2.ToolTipText = "Crear archivo txt"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ExhibeTxt
        '
        Me.ExhibeTxt.ImageIndex = 9
        Me.ExhibeTxt.Name = "ExhibeTxt"
        Me.ExhibeTxt.ToolTipText = "Exhibir archivo txt"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 11
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.ToolTipText = "Tabla de referencia. Tipos de póliza."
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
        Me.imlToolBar.Images.SetKeyName(5, "Xml.ico")
        Me.imlToolBar.Images.SetKeyName(6, "SETUP1.ICO")
        Me.imlToolBar.Images.SetKeyName(7, "ATLConsumer.ico")
        Me.imlToolBar.Images.SetKeyName(8, "Sat.ico")
        Me.imlToolBar.Images.SetKeyName(9, "NOTE10.ICO")
        Me.imlToolBar.Images.SetKeyName(10, "Access_022.ico")
        Me.imlToolBar.Images.SetKeyName(11, "TABLE.ICO")
        '
        'lblHab
        '
        Me.lblHab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHab.Location = New System.Drawing.Point(101, 26)
        Me.lblHab.Name = "lblHab"
        Me.lblHab.Size = New System.Drawing.Size(96, 16)
        Me.lblHab.TabIndex = 60
        Me.lblHab.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblHab, "Total haber")
        '
        'lblDeb
        '
        Me.lblDeb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeb.Location = New System.Drawing.Point(5, 26)
        Me.lblDeb.Name = "lblDeb"
        Me.lblDeb.Size = New System.Drawing.Size(96, 16)
        Me.lblDeb.TabIndex = 61
        Me.lblDeb.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblDeb, "Total debe")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(16, 558)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.lblReg.TabIndex = 63
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de pólizas")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(2, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 20)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "Año"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "Año para archivo XML")
        '
        'cmbAno
        '
        Me.cmbAno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAno.Location = New System.Drawing.Point(35, 8)
        Me.cmbAno.Name = "cmbAno"
        Me.cmbAno.Size = New System.Drawing.Size(56, 21)
        Me.cmbAno.TabIndex = 170
        Me.ToolTip1.SetToolTip(Me.cmbAno, "Año para archivo XML")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(6, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 20)
        Me.Label8.TabIndex = 69
        Me.Label8.Text = "Mes"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label8, "Mes para archivo XML")
        '
        'cmbMes
        '
        Me.cmbMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMes.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.cmbMes.Location = New System.Drawing.Point(43, 8)
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Size = New System.Drawing.Size(41, 21)
        Me.cmbMes.TabIndex = 170
        Me.ToolTip1.SetToolTip(Me.cmbMes, "Mes para archivo XML")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 655)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(760, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 180
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(232, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 20)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = ".xml"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label7, "Nombre de archivo XML")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Archivo XML"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Nombre de archivo XML")
        '
        'txtXml
        '
        Me.txtXml.Location = New System.Drawing.Point(84, 8)
        Me.txtXml.MaxLength = 255
        Me.txtXml.Name = "txtXml"
        Me.txtXml.Size = New System.Drawing.Size(148, 20)
        Me.txtXml.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtXml, "Nombre de archivo XML")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(4, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(162, 16)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "Tipo de Solicitud"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Tipo de solicitud SAT")
        '
        'cmbTipSol
        '
        Me.cmbTipSol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipSol.Items.AddRange(New Object() {"AF = Acto de Fiscalización", "FC = Fiscalización compulsa", "DE = Devolución", "CO = Compensación"})
        Me.cmbTipSol.Location = New System.Drawing.Point(4, 26)
        Me.cmbTipSol.Name = "cmbTipSol"
        Me.cmbTipSol.Size = New System.Drawing.Size(162, 21)
        Me.cmbTipSol.TabIndex = 170
        Me.ToolTip1.SetToolTip(Me.cmbTipSol, "Tipo de solicitud SAT")
        '
        'txtNumOrd
        '
        Me.txtNumOrd.Location = New System.Drawing.Point(4, 68)
        Me.txtNumOrd.MaxLength = 13
        Me.txtNumOrd.Name = "txtNumOrd"
        Me.txtNumOrd.Size = New System.Drawing.Size(104, 20)
        Me.txtNumOrd.TabIndex = 184
        Me.ToolTip1.SetToolTip(Me.txtNumOrd, "Número de Orden asignado al acto de fiscalización")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(4, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 16)
        Me.Label10.TabIndex = 69
        Me.Label10.Text = "Número de Orden"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Número de Orden asignado al acto de fiscalización")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(108, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(104, 16)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "Número de trámite"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Número de trámite")
        '
        'txtNumTra
        '
        Me.txtNumTra.Location = New System.Drawing.Point(108, 68)
        Me.txtNumTra.MaxLength = 10
        Me.txtNumTra.Name = "txtNumTra"
        Me.txtNumTra.Size = New System.Drawing.Size(104, 20)
        Me.txtNumTra.TabIndex = 184
        Me.ToolTip1.SetToolTip(Me.txtNumTra, "Numero de trámite")
        '
        'chkPolDif
        '
        Me.chkPolDif.AutoSize = True
        Me.chkPolDif.Location = New System.Drawing.Point(70, 560)
        Me.chkPolDif.Name = "chkPolDif"
        Me.chkPolDif.Size = New System.Drawing.Size(15, 14)
        Me.chkPolDif.TabIndex = 180
        Me.ToolTip1.SetToolTip(Me.chkPolDif, "Sólo pólizas con diferencia")
        Me.chkPolDif.UseVisualStyleBackColor = True
        '
        'lblExt
        '
        Me.lblExt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExt.Location = New System.Drawing.Point(96, 24)
        Me.lblExt.Name = "lblExt"
        Me.lblExt.Size = New System.Drawing.Size(31, 20)
        Me.lblExt.TabIndex = 70
        Me.lblExt.Text = ".txt"
        Me.lblExt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblExt, "Extension")
        '
        'txtArch
        '
        Me.txtArch.Location = New System.Drawing.Point(8, 24)
        Me.txtArch.MaxLength = 30
        Me.txtArch.Name = "txtArch"
        Me.txtArch.Size = New System.Drawing.Size(88, 20)
        Me.txtArch.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtArch, "Nombre del archivo a exportar")
        '
        'chkExpInn
        '
        Me.chkExpInn.AutoSize = True
        Me.chkExpInn.Location = New System.Drawing.Point(106, 635)
        Me.chkExpInn.Name = "chkExpInn"
        Me.chkExpInn.Size = New System.Drawing.Size(62, 17)
        Me.chkExpInn.TabIndex = 189
        Me.chkExpInn.Text = "Exp Inn"
        Me.ToolTip1.SetToolTip(Me.chkExpInn, "Exportar pólizas en formato especial Lansato")
        Me.chkExpInn.UseVisualStyleBackColor = True
        '
        'chkExpCom
        '
        Me.chkExpCom.AutoSize = True
        Me.chkExpCom.Location = New System.Drawing.Point(106, 616)
        Me.chkExpCom.Name = "chkExpCom"
        Me.chkExpCom.Size = New System.Drawing.Size(68, 17)
        Me.chkExpCom.TabIndex = 190
        Me.chkExpCom.Text = "Exp Com"
        Me.ToolTip1.SetToolTip(Me.chkExpCom, "Exportar pólizas en formato especial Compaq")
        Me.chkExpCom.UseVisualStyleBackColor = True
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 619)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 76
        Me.PicLogo.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.lblHab)
        Me.GroupBox4.Controls.Add(Me.lblDeb)
        Me.GroupBox4.Location = New System.Drawing.Point(528, 561)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(227, 44)
        Me.GroupBox4.TabIndex = 81
        Me.GroupBox4.TabStop = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(5, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 65
        Me.Label6.Text = "Debe"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(101, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 64
        Me.Label5.Text = "Haber"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.Controls.Add(Me.cmbAno)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 606)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(97, 31)
        Me.GroupBox8.TabIndex = 179
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.cmbMes)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 574)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(92, 31)
        Me.GroupBox7.TabIndex = 178
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Visible = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'grdCdx
        '
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(99, 558)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.Size = New System.Drawing.Size(15, 11)
        Me.grdCdx.TabIndex = 181
        Me.grdCdx.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.txtXml)
        Me.GroupBox6.Location = New System.Drawing.Point(32, 576)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(268, 31)
        Me.GroupBox6.TabIndex = 182
        Me.GroupBox6.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtNumTra)
        Me.GroupBox11.Controls.Add(Me.Label11)
        Me.GroupBox11.Controls.Add(Me.Label4)
        Me.GroupBox11.Controls.Add(Me.txtNumOrd)
        Me.GroupBox11.Controls.Add(Me.Label10)
        Me.GroupBox11.Controls.Add(Me.cmbTipSol)
        Me.GroupBox11.Location = New System.Drawing.Point(306, 561)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(216, 93)
        Me.GroupBox11.TabIndex = 187
        Me.GroupBox11.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblExt)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.txtArch)
        Me.GroupBox5.Location = New System.Drawing.Point(167, 607)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(133, 48)
        Me.GroupBox5.TabIndex = 188
        Me.GroupBox5.TabStop = False
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(8, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(119, 16)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Nombre del archivo"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Descripcion
        '
        Me.Descripcion.Format = ""
        Me.Descripcion.FormatInfo = Nothing
        Me.Descripcion.HeaderText = "                 Descripción"
        Me.Descripcion.MappingName = "aDescPol"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 291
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
        Me.Haber.Width = 90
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
        Me.Debe.Width = 90
        '
        'Fecha
        '
        Me.Fecha.Format = ""
        Me.Fecha.FormatInfo = Nothing
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.MappingName = "aFec"
        Me.Fecha.NullText = ""
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 70
        '
        'Transac
        '
        Me.Transac.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Transac.Format = ""
        Me.Transac.FormatInfo = Nothing
        Me.Transac.HeaderText = "Tra"
        Me.Transac.MappingName = "aTraSat"
        Me.Transac.NullText = ""
        Me.Transac.ReadOnly = True
        Me.Transac.Width = 30
        '
        'Tipo
        '
        Me.Tipo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Tipo.Format = ""
        Me.Tipo.FormatInfo = Nothing
        Me.Tipo.HeaderText = "Tip"
        Me.Tipo.MappingName = "aTipSat"
        Me.Tipo.NullText = ""
        Me.Tipo.ReadOnly = True
        Me.Tipo.Width = 30
        '
        'Poliza
        '
        Me.Poliza.Format = ""
        Me.Poliza.FormatInfo = Nothing
        Me.Poliza.HeaderText = "    Póliza"
        Me.Poliza.MappingName = "aCve"
        Me.Poliza.NullText = ""
        Me.Poliza.ReadOnly = True
        Me.Poliza.Width = 74
        '
        'frmCnt_ConsultarPolsRes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(760, 671)
        Me.Controls.Add(Me.chkExpCom)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.chkExpInn)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.chkPolDif)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_ConsultarPolsRes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Imprimir Pólizas Resumen"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdPol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
