Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Namespace TeldeLio
Partial Class frmCnt_RelAuxTodo2
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
	Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
	Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
	Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents dtpFecImp As System.Windows.Forms.DateTimePicker
	Friend WithEvents lblNomMes As System.Windows.Forms.Label
	Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
	Friend WithEvents grdCta As System.Windows.Forms.DataGrid
	Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
	Friend WithEvents Cta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InicialX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DebeX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HaberX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FinalX As DataGridTextBoxColumnNoActiveCell
	Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
	Friend WithEvents fraZero As System.Windows.Forms.GroupBox
	Friend WithEvents chkZero As System.Windows.Forms.CheckBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents fraNombre As System.Windows.Forms.GroupBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtNombre As System.Windows.Forms.TextBox
	Friend WithEvents fraCta As System.Windows.Forms.GroupBox
	Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
	Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
	Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
	Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtCc1x As System.Windows.Forms.TextBox
	Friend WithEvents txtCc4x As System.Windows.Forms.TextBox
	Friend WithEvents txtCc3x As System.Windows.Forms.TextBox
	Friend WithEvents txtCc2x As System.Windows.Forms.TextBox
	Friend WithEvents CmnuCatCta1 As System.Windows.Forms.ContextMenu
	Friend WithEvents cmnuCatCta2 As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuCatCta1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCatCta2 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents CalcularRelAux As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents Bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Xml As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbAno As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbMes As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtXml As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkBC As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BalAnual As System.Windows.Forms.ToolBarButton
    Friend WithEvents fra2Niv As System.Windows.Forms.GroupBox
    Friend WithEvents chk2Niv As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents fraCodAgr As System.Windows.Forms.GroupBox
    Friend WithEvents chkCodAgr As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Sat As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents fraFecMod As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpFecMod As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
#End Region

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_RelAuxTodo2))
        Me.CmnuCatCta1 = New System.Windows.Forms.ContextMenu()
        Me.mnuCatCta1 = New System.Windows.Forms.MenuItem()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.CalcularRelAux = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.Xml = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.Sat = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.BalAnual = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtpFecImp = New System.Windows.Forms.DateTimePicker()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.grdCta = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.chkZero = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.txtCc1 = New System.Windows.Forms.TextBox()
        Me.txtCc4 = New System.Windows.Forms.TextBox()
        Me.txtCc3 = New System.Windows.Forms.TextBox()
        Me.txtCc2 = New System.Windows.Forms.TextBox()
        Me.txtCc1x = New System.Windows.Forms.TextBox()
        Me.cmnuCatCta2 = New System.Windows.Forms.ContextMenu()
        Me.mnuCatCta2 = New System.Windows.Forms.MenuItem()
        Me.txtCc4x = New System.Windows.Forms.TextBox()
        Me.txtCc3x = New System.Windows.Forms.TextBox()
        Me.txtCc2x = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbAno = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbMes = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtXml = New System.Windows.Forms.TextBox()
        Me.chkBC = New System.Windows.Forms.CheckBox()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.chk2Niv = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkCodAgr = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.fraZero = New System.Windows.Forms.GroupBox()
        Me.fraNombre = New System.Windows.Forms.GroupBox()
        Me.fraCta = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.Bw1 = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.fra2Niv = New System.Windows.Forms.GroupBox()
        Me.fraCodAgr = New System.Windows.Forms.GroupBox()
        Me.fraFecMod = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dtpFecMod = New System.Windows.Forms.DateTimePicker()
        Me.Cta = New DataGridTextBoxColumnNoActiveCell()
        Me.Nom = New DataGridTextBoxColumnNoActiveCell()
        Me.InicialX = New DataGridTextBoxColumnNoActiveCell()
        Me.DebeX = New DataGridTextBoxColumnNoActiveCell()
        Me.HaberX = New DataGridTextBoxColumnNoActiveCell()
        Me.FinalX = New DataGridTextBoxColumnNoActiveCell()
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.fraZero.SuspendLayout()
        Me.fraNombre.SuspendLayout()
        Me.fraCta.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fra2Niv.SuspendLayout()
        Me.fraCodAgr.SuspendLayout()
        Me.fraFecMod.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmnuCatCta1
        '
        Me.CmnuCatCta1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCatCta1})
        '
        'mnuCatCta1
        '
        Me.mnuCatCta1.Index = 0
        Me.mnuCatCta1.Text = "&Consultar catálogo de cuentas"
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton4, Me.CalcularRelAux, Me.ToolBarButton5, Me.Xml, Me.ToolBarButton6, Me.Sat, Me.ToolBarButton7, Me.BalAnual})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(848, 28)
        Me.tbaPrincipal.TabIndex = 73
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        Me.ExhibeTodo.ToolTipText = "Inicializar"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'CalcularRelAux
        '
        Me.CalcularRelAux.ImageIndex = 4
        Me.CalcularRelAux.Name = "CalcularRelAux"
        Me.CalcularRelAux.ToolTipText = "Calcular saldos"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Xml
        '
        Me.Xml.ImageIndex = 5
        Me.Xml.Name = "Xml"
        Me.Xml.ToolTipText = "Crear archivo Xml"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Sat
        '
        Me.Sat.ImageIndex = 7
        Me.Sat.Name = "Sat"
        Me.Sat.ToolTipText = "Validar Xml"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BalAnual
        '
        Me.BalAnual.ImageIndex = 6
        Me.BalAnual.Name = "BalAnual"
        Me.BalAnual.ToolTipText = "Balanza Anual"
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
        Me.imlToolBar.Images.SetKeyName(6, "application2.gif")
        Me.imlToolBar.Images.SetKeyName(7, "Sat.ico")
        '
        'dtpFecImp
        '
        Me.dtpFecImp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecImp.Location = New System.Drawing.Point(3, 24)
        Me.dtpFecImp.Name = "dtpFecImp"
        Me.dtpFecImp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dtpFecImp.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecImp.TabIndex = 65
        Me.ToolTip1.SetToolTip(Me.dtpFecImp, "Fecha de impresión")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(165, 616)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(117, 24)
        Me.lblNomMes.TabIndex = 75
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'grdCta
        '
        Me.grdCta.CaptionForeColor = System.Drawing.Color.White
        Me.grdCta.CaptionText = "CATALOGO  DE  CUENTAS"
        Me.grdCta.DataMember = ""
        Me.grdCta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCta.Location = New System.Drawing.Point(8, 16)
        Me.grdCta.Name = "grdCta"
        Me.grdCta.ReadOnly = True
        Me.grdCta.Size = New System.Drawing.Size(816, 506)
        Me.grdCta.TabIndex = 0
        Me.grdCta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdCta, "Clic en columna para ordenar")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdCta
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cta, Me.Nom, Me.InicialX, Me.DebeX, Me.HaberX, Me.FinalX})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "grdCta"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 646)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(848, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'chkZero
        '
        Me.chkZero.Location = New System.Drawing.Point(8, 26)
        Me.chkZero.Name = "chkZero"
        Me.chkZero.Size = New System.Drawing.Size(16, 16)
        Me.chkZero.TabIndex = 153
        Me.ToolTip1.SetToolTip(Me.chkZero, "No imprimir registros sin movimiento")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 152
        Me.Label10.Text = "Z"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "No imprimir registros sin movimiento")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Descripción"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Búsqueda por aproximación")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(112, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Busqueda por aproximación")
        '
        'txtCc1
        '
        Me.txtCc1.ContextMenu = Me.CmnuCatCta1
        Me.txtCc1.Location = New System.Drawing.Point(8, 24)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Clic derecho para consultar cuentas")
        '
        'txtCc4
        '
        Me.txtCc4.Enabled = False
        Me.txtCc4.Location = New System.Drawing.Point(104, 24)
        Me.txtCc4.MaxLength = 4
        Me.txtCc4.Name = "txtCc4"
        Me.txtCc4.Size = New System.Drawing.Size(32, 20)
        Me.txtCc4.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCc4, "SubCuenta3")
        '
        'txtCc3
        '
        Me.txtCc3.Enabled = False
        Me.txtCc3.Location = New System.Drawing.Point(72, 24)
        Me.txtCc3.MaxLength = 4
        Me.txtCc3.Name = "txtCc3"
        Me.txtCc3.Size = New System.Drawing.Size(32, 20)
        Me.txtCc3.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCc3, "SubCuenta2")
        '
        'txtCc2
        '
        Me.txtCc2.Enabled = False
        Me.txtCc2.Location = New System.Drawing.Point(40, 24)
        Me.txtCc2.MaxLength = 4
        Me.txtCc2.Name = "txtCc2"
        Me.txtCc2.Size = New System.Drawing.Size(32, 20)
        Me.txtCc2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCc2, "SubCuenta1")
        '
        'txtCc1x
        '
        Me.txtCc1x.ContextMenu = Me.cmnuCatCta2
        Me.txtCc1x.Location = New System.Drawing.Point(8, 24)
        Me.txtCc1x.MaxLength = 4
        Me.txtCc1x.Name = "txtCc1x"
        Me.txtCc1x.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1x.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCc1x, "Clic derecho para consultar cuentas")
        '
        'cmnuCatCta2
        '
        Me.cmnuCatCta2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCatCta2})
        '
        'mnuCatCta2
        '
        Me.mnuCatCta2.Index = 0
        Me.mnuCatCta2.Text = "&Consultar catálogo de cuentas"
        '
        'txtCc4x
        '
        Me.txtCc4x.Enabled = False
        Me.txtCc4x.Location = New System.Drawing.Point(104, 24)
        Me.txtCc4x.MaxLength = 4
        Me.txtCc4x.Name = "txtCc4x"
        Me.txtCc4x.Size = New System.Drawing.Size(32, 20)
        Me.txtCc4x.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCc4x, "SubCuenta3")
        '
        'txtCc3x
        '
        Me.txtCc3x.Enabled = False
        Me.txtCc3x.Location = New System.Drawing.Point(72, 24)
        Me.txtCc3x.MaxLength = 4
        Me.txtCc3x.Name = "txtCc3x"
        Me.txtCc3x.Size = New System.Drawing.Size(32, 20)
        Me.txtCc3x.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCc3x, "SubCuenta2")
        '
        'txtCc2x
        '
        Me.txtCc2x.Enabled = False
        Me.txtCc2x.Location = New System.Drawing.Point(40, 24)
        Me.txtCc2x.MaxLength = 4
        Me.txtCc2x.Name = "txtCc2x"
        Me.txtCc2x.Size = New System.Drawing.Size(32, 20)
        Me.txtCc2x.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCc2x, "SubCuenta1")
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
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 20)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Archivo XML"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label6, "Nombre de archivo XML")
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
        'chkBC
        '
        Me.chkBC.AutoSize = True
        Me.chkBC.Location = New System.Drawing.Point(6, 10)
        Me.chkBC.Name = "chkBC"
        Me.chkBC.Size = New System.Drawing.Size(40, 17)
        Me.chkBC.TabIndex = 0
        Me.chkBC.Text = "BC"
        Me.ToolTip1.SetToolTip(Me.chkBC, "Balanza de comprobación complementaria")
        Me.chkBC.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Red
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(110, 612)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(49, 31)
        Me.btnCancelar.TabIndex = 163
        Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancelar proceso")
        Me.btnCancelar.UseVisualStyleBackColor = False
        Me.btnCancelar.Visible = False
        '
        'chk2Niv
        '
        Me.chk2Niv.Location = New System.Drawing.Point(8, 26)
        Me.chk2Niv.Name = "chk2Niv"
        Me.chk2Niv.Size = New System.Drawing.Size(16, 16)
        Me.chk2Niv.TabIndex = 153
        Me.ToolTip1.SetToolTip(Me.chk2Niv, "Sólo 2 niveles (Mayor y Subcuenta)")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 16)
        Me.Label5.TabIndex = 152
        Me.Label5.Text = "2"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Sólo 2 niveles (Mayor y Subcuenta)")
        '
        'chkCodAgr
        '
        Me.chkCodAgr.Location = New System.Drawing.Point(8, 26)
        Me.chkCodAgr.Name = "chkCodAgr"
        Me.chkCodAgr.Size = New System.Drawing.Size(16, 16)
        Me.chkCodAgr.TabIndex = 153
        Me.ToolTip1.SetToolTip(Me.chkCodAgr, "Sólo cuentas con código agrupador")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 16)
        Me.Label11.TabIndex = 152
        Me.Label11.Text = "A"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Sólo cuentas con código agrupador")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.dtpFecImp)
        Me.GroupBox2.Location = New System.Drawing.Point(110, 563)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(94, 46)
        Me.GroupBox2.TabIndex = 74
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(3, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "Impresión"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.grdCta)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(832, 528)
        Me.GroupBox6.TabIndex = 88
        Me.GroupBox6.TabStop = False
        '
        'fraZero
        '
        Me.fraZero.Controls.Add(Me.chkZero)
        Me.fraZero.Controls.Add(Me.Label10)
        Me.fraZero.Location = New System.Drawing.Point(392, 594)
        Me.fraZero.Name = "fraZero"
        Me.fraZero.Size = New System.Drawing.Size(32, 48)
        Me.fraZero.TabIndex = 91
        Me.fraZero.TabStop = False
        '
        'fraNombre
        '
        Me.fraNombre.Controls.Add(Me.Label1)
        Me.fraNombre.Controls.Add(Me.txtNombre)
        Me.fraNombre.Location = New System.Drawing.Point(712, 594)
        Me.fraNombre.Name = "fraNombre"
        Me.fraNombre.Size = New System.Drawing.Size(128, 48)
        Me.fraNombre.TabIndex = 0
        Me.fraNombre.TabStop = False
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.Label3)
        Me.fraCta.Controls.Add(Me.txtCc1)
        Me.fraCta.Controls.Add(Me.txtCc4)
        Me.fraCta.Controls.Add(Me.txtCc3)
        Me.fraCta.Controls.Add(Me.txtCc2)
        Me.fraCta.Location = New System.Drawing.Point(424, 594)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(144, 48)
        Me.fraCta.TabIndex = 1
        Me.fraCta.TabStop = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 67
        Me.Label3.Text = "De Cuenta Contable"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtCc1x)
        Me.GroupBox1.Controls.Add(Me.txtCc4x)
        Me.GroupBox1.Controls.Add(Me.txtCc3x)
        Me.GroupBox1.Controls.Add(Me.txtCc2x)
        Me.GroupBox1.Location = New System.Drawing.Point(568, 594)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 48)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "A Cuenta Contable"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(16, 566)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(40, 16)
        Me.lblReg.TabIndex = 92
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdCdx
        '
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(62, 566)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.Size = New System.Drawing.Size(16, 16)
        Me.grdCdx.TabIndex = 93
        Me.grdCdx.Visible = False
        '
        'Bw1
        '
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.Controls.Add(Me.cmbAno)
        Me.GroupBox8.Location = New System.Drawing.Point(401, 564)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(95, 31)
        Me.GroupBox8.TabIndex = 174
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.cmbMes)
        Me.GroupBox7.Location = New System.Drawing.Point(309, 564)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(92, 31)
        Me.GroupBox7.TabIndex = 173
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Visible = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtXml)
        Me.GroupBox3.Location = New System.Drawing.Point(572, 564)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(268, 31)
        Me.GroupBox3.TabIndex = 175
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkBC)
        Me.GroupBox4.Location = New System.Drawing.Point(520, 563)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(49, 31)
        Me.GroupBox4.TabIndex = 176
        Me.GroupBox4.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 610)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 39
        Me.PicLogo.TabStop = False
        '
        'fra2Niv
        '
        Me.fra2Niv.Controls.Add(Me.chk2Niv)
        Me.fra2Niv.Controls.Add(Me.Label5)
        Me.fra2Niv.Location = New System.Drawing.Point(359, 594)
        Me.fra2Niv.Name = "fra2Niv"
        Me.fra2Niv.Size = New System.Drawing.Size(32, 48)
        Me.fra2Niv.TabIndex = 177
        Me.fra2Niv.TabStop = False
        '
        'fraCodAgr
        '
        Me.fraCodAgr.Controls.Add(Me.chkCodAgr)
        Me.fraCodAgr.Controls.Add(Me.Label11)
        Me.fraCodAgr.Location = New System.Drawing.Point(326, 594)
        Me.fraCodAgr.Name = "fraCodAgr"
        Me.fraCodAgr.Size = New System.Drawing.Size(32, 48)
        Me.fraCodAgr.TabIndex = 178
        Me.fraCodAgr.TabStop = False
        Me.fraCodAgr.Visible = False
        '
        'fraFecMod
        '
        Me.fraFecMod.Controls.Add(Me.Label12)
        Me.fraFecMod.Controls.Add(Me.dtpFecMod)
        Me.fraFecMod.Location = New System.Drawing.Point(209, 563)
        Me.fraFecMod.Name = "fraFecMod"
        Me.fraFecMod.Size = New System.Drawing.Size(94, 46)
        Me.fraFecMod.TabIndex = 179
        Me.fraFecMod.TabStop = False
        Me.fraFecMod.Visible = False
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(3, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 66
        Me.Label12.Text = "Modificación"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dtpFecMod
        '
        Me.dtpFecMod.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecMod.Location = New System.Drawing.Point(3, 24)
        Me.dtpFecMod.Name = "dtpFecMod"
        Me.dtpFecMod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dtpFecMod.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecMod.TabIndex = 65
        Me.ToolTip1.SetToolTip(Me.dtpFecMod, "Fecha de última modificación")
        '
        'Cta
        '
        Me.Cta.Format = ""
        Me.Cta.FormatInfo = Nothing
        Me.Cta.HeaderText = "         Cuenta"
        Me.Cta.MappingName = "aCta"
        Me.Cta.NullText = ""
        Me.Cta.ReadOnly = True
        Me.Cta.Width = 115
        '
        'Nom
        '
        Me.Nom.Format = ""
        Me.Nom.FormatInfo = Nothing
        Me.Nom.HeaderText = "                           Descripción"
        Me.Nom.MappingName = "aNom"
        Me.Nom.NullText = ""
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 225
        '
        'InicialX
        '
        Me.InicialX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.InicialX.Format = "#,##0.00"
        Me.InicialX.FormatInfo = Nothing
        Me.InicialX.HeaderText = "Saldo Inicial  ."
        Me.InicialX.MappingName = "aIni"
        Me.InicialX.NullText = ""
        Me.InicialX.ReadOnly = True
        Me.InicialX.Width = 105
        '
        'DebeX
        '
        Me.DebeX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DebeX.Format = "#,##0.00"
        Me.DebeX.FormatInfo = Nothing
        Me.DebeX.HeaderText = "Debe  ."
        Me.DebeX.MappingName = "aDeb"
        Me.DebeX.NullText = ""
        Me.DebeX.ReadOnly = True
        Me.DebeX.Width = 105
        '
        'HaberX
        '
        Me.HaberX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.HaberX.Format = "#,##0.00"
        Me.HaberX.FormatInfo = Nothing
        Me.HaberX.HeaderText = "Haber  ."
        Me.HaberX.MappingName = "aHab"
        Me.HaberX.NullText = ""
        Me.HaberX.ReadOnly = True
        Me.HaberX.Width = 105
        '
        'FinalX
        '
        Me.FinalX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.FinalX.Format = "#,##0.00"
        Me.FinalX.FormatInfo = Nothing
        Me.FinalX.HeaderText = "Saldo Final  ."
        Me.FinalX.MappingName = "aFin"
        Me.FinalX.NullText = ""
        Me.FinalX.ReadOnly = True
        Me.FinalX.Width = 105
        '
        'frmCnt_RelAuxTodo2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(848, 662)
        Me.Controls.Add(Me.fraFecMod)
        Me.Controls.Add(Me.fraCodAgr)
        Me.Controls.Add(Me.fra2Niv)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.fraCta)
        Me.Controls.Add(Me.fraNombre)
        Me.Controls.Add(Me.fraZero)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_RelAuxTodo2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Imprimir Relación de Auxiliares"
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.fraZero.ResumeLayout(False)
        Me.fraNombre.ResumeLayout(False)
        Me.fraNombre.PerformLayout()
        Me.fraCta.ResumeLayout(False)
        Me.fraCta.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fra2Niv.ResumeLayout(False)
        Me.fraCodAgr.ResumeLayout(False)
        Me.fraFecMod.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
