Namespace TeldeLio
Partial Public Class frmCnt_LibroMayor
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents dtpFecImp As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents Cuenta As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe1 As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber1 As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe2 As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber2 As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe3 As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber3 As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDeb3 As System.Windows.Forms.Label
    Friend WithEvents lblHab3 As System.Windows.Forms.Label
    Friend WithEvents lblDeb2 As System.Windows.Forms.Label
    Friend WithEvents lblHab2 As System.Windows.Forms.Label
    Friend WithEvents lblDeb1 As System.Windows.Forms.Label
    Friend WithEvents lblHab1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents lblMsgCtaAju As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkRep As System.Windows.Forms.CheckBox
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImpLibroMayot As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdCdx3 As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMay2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMay1 As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsMay1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarMayoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsMay2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarMayoresToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents Bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label4 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_LibroMayor))
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtpFecImp = New System.Windows.Forms.DateTimePicker
        Me.lblDeb3 = New System.Windows.Forms.Label
        Me.lblHab3 = New System.Windows.Forms.Label
        Me.lblDeb2 = New System.Windows.Forms.Label
        Me.lblHab2 = New System.Windows.Forms.Label
        Me.lblDeb1 = New System.Windows.Forms.Label
        Me.lblHab1 = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.chkRep = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMay1 = New System.Windows.Forms.TextBox
        Me.cmsMay1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarMayoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtMay2 = New System.Windows.Forms.TextBox
        Me.cmsMay2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarMayoresToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ImpLibroMayot = New System.Windows.Forms.ToolBarButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cuenta = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Debe1 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Haber1 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Debe2 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Haber2 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Debe3 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Haber3 = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.lblMsgCtaAju = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdCdx2 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.grdCdx3 = New System.Windows.Forms.DataGrid
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Bw1 = New System.ComponentModel.BackgroundWorker
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsMay1.SuspendLayout()
        Me.cmsMay2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "print.gif")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(16, 614)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 64
        Me.PicLogo.TabStop = False
        '
        'ExhibeTodo
        '
        Me.ExhibeTodo.ImageIndex = 3
        Me.ExhibeTodo.Name = "ExhibeTodo"
        Me.ExhibeTodo.ToolTipText = "Exhibe Todo"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'dtpFecImp
        '
        Me.dtpFecImp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecImp.Location = New System.Drawing.Point(8, 24)
        Me.dtpFecImp.Name = "dtpFecImp"
        Me.dtpFecImp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dtpFecImp.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecImp.TabIndex = 65
        Me.ToolTip1.SetToolTip(Me.dtpFecImp, "Fecha de impresión")
        '
        'lblDeb3
        '
        Me.lblDeb3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeb3.Location = New System.Drawing.Point(392, 24)
        Me.lblDeb3.Name = "lblDeb3"
        Me.lblDeb3.Size = New System.Drawing.Size(96, 16)
        Me.lblDeb3.TabIndex = 10
        Me.lblDeb3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblDeb3, "Total saldo final deudor")
        '
        'lblHab3
        '
        Me.lblHab3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHab3.Location = New System.Drawing.Point(488, 24)
        Me.lblHab3.Name = "lblHab3"
        Me.lblHab3.Size = New System.Drawing.Size(96, 16)
        Me.lblHab3.TabIndex = 8
        Me.lblHab3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblHab3, "Total saldo final acreedor")
        '
        'lblDeb2
        '
        Me.lblDeb2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeb2.Location = New System.Drawing.Point(200, 24)
        Me.lblDeb2.Name = "lblDeb2"
        Me.lblDeb2.Size = New System.Drawing.Size(96, 16)
        Me.lblDeb2.TabIndex = 6
        Me.lblDeb2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblDeb2, "Total movimientos del mes deudor")
        '
        'lblHab2
        '
        Me.lblHab2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHab2.Location = New System.Drawing.Point(296, 24)
        Me.lblHab2.Name = "lblHab2"
        Me.lblHab2.Size = New System.Drawing.Size(96, 16)
        Me.lblHab2.TabIndex = 4
        Me.lblHab2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblHab2, "Total movimientos dle mes acreedor")
        '
        'lblDeb1
        '
        Me.lblDeb1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeb1.Location = New System.Drawing.Point(8, 24)
        Me.lblDeb1.Name = "lblDeb1"
        Me.lblDeb1.Size = New System.Drawing.Size(96, 16)
        Me.lblDeb1.TabIndex = 2
        Me.lblDeb1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblDeb1, "Total saldo inicial deudor")
        '
        'lblHab1
        '
        Me.lblHab1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHab1.Location = New System.Drawing.Point(104, 24)
        Me.lblHab1.Name = "lblHab1"
        Me.lblHab1.Size = New System.Drawing.Size(96, 16)
        Me.lblHab1.TabIndex = 0
        Me.lblHab1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblHab1, "Total saldo inicial acreedor")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(57, 582)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(104, 24)
        Me.lblNomMes.TabIndex = 69
        Me.lblNomMes.Text = "Noviembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'chkRep
        '
        Me.chkRep.Location = New System.Drawing.Point(8, 24)
        Me.chkRep.Name = "chkRep"
        Me.chkRep.Size = New System.Drawing.Size(16, 16)
        Me.chkRep.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.chkRep, "Exhibir saldo inicial y final")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 16)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "R"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Exhibir saldo inicial y final")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(16, 585)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 72
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Total registros")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(1000, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 73
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Filtro"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Filtro cuentas de mayor (de - a)")
        '
        'txtMay1
        '
        Me.txtMay1.ContextMenuStrip = Me.cmsMay1
        Me.txtMay1.Location = New System.Drawing.Point(8, 24)
        Me.txtMay1.MaxLength = 4
        Me.txtMay1.Name = "txtMay1"
        Me.txtMay1.Size = New System.Drawing.Size(32, 20)
        Me.txtMay1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtMay1, "Clic derecho para consultar cuentas de mayor")
        '
        'cmsMay1
        '
        Me.cmsMay1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarMayoresToolStripMenuItem})
        Me.cmsMay1.Name = "cmsMay1"
        Me.cmsMay1.Size = New System.Drawing.Size(174, 26)
        '
        'ConsultarMayoresToolStripMenuItem
        '
        Me.ConsultarMayoresToolStripMenuItem.Name = "ConsultarMayoresToolStripMenuItem"
        Me.ConsultarMayoresToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ConsultarMayoresToolStripMenuItem.Text = "&Consultar mayores"
        '
        'txtMay2
        '
        Me.txtMay2.ContextMenuStrip = Me.cmsMay2
        Me.txtMay2.Location = New System.Drawing.Point(40, 24)
        Me.txtMay2.MaxLength = 4
        Me.txtMay2.Name = "txtMay2"
        Me.txtMay2.Size = New System.Drawing.Size(32, 20)
        Me.txtMay2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtMay2, "Clic derecho para consultar cuentas de mayor")
        '
        'cmsMay2
        '
        Me.cmsMay2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarMayoresToolStripMenuItem1})
        Me.cmsMay2.Name = "cmsMay2"
        Me.cmsMay2.Size = New System.Drawing.Size(174, 26)
        '
        'ConsultarMayoresToolStripMenuItem1
        '
        Me.ConsultarMayoresToolStripMenuItem1.Name = "ConsultarMayoresToolStripMenuItem1"
        Me.ConsultarMayoresToolStripMenuItem1.Size = New System.Drawing.Size(173, 22)
        Me.ConsultarMayoresToolStripMenuItem1.Text = "Consultar mayore&s"
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Red
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(111, 615)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(49, 31)
        Me.btnCancelar.TabIndex = 158
        Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancelar proceso")
        Me.btnCancelar.UseVisualStyleBackColor = False
        Me.btnCancelar.Visible = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Impresión"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton4, Me.ImpLibroMayot})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(1000, 28)
        Me.tbaPrincipal.TabIndex = 62
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir Libro Mayor"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ImpLibroMayot
        '
        Me.ImpLibroMayot.ImageIndex = 4
        Me.ImpLibroMayot.Name = "ImpLibroMayot"
        Me.ImpLibroMayot.ToolTipText = "Imprimir Libro Mayor"
        Me.ImpLibroMayot.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(980, 549)
        Me.GroupBox1.TabIndex = 61
        Me.GroupBox1.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(966, 524)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cuenta, Me.Nombre, Me.Debe1, Me.Haber1, Me.Debe2, Me.Haber2, Me.Debe3, Me.Haber3})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Cuenta
        '
        Me.Cuenta.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cuenta.Format = ""
        Me.Cuenta.FormatInfo = Nothing
        Me.Cuenta.HeaderText = "Cuenta"
        Me.Cuenta.MappingName = "aCta"
        Me.Cuenta.NullText = ""
        Me.Cuenta.ReadOnly = True
        Me.Cuenta.Width = 50
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "    Descripción"
        Me.Nombre.MappingName = "aNom"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 230
        '
        'Debe1
        '
        Me.Debe1.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Debe1.Format = "#,##0.00"
        Me.Debe1.FormatInfo = Nothing
        Me.Debe1.HeaderText = "Deudor  ."
        Me.Debe1.MappingName = "aDeb1"
        Me.Debe1.NullText = ""
        Me.Debe1.ReadOnly = True
        Me.Debe1.Width = 105
        '
        'Haber1
        '
        Me.Haber1.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Haber1.Format = "#,##0.00"
        Me.Haber1.FormatInfo = Nothing
        Me.Haber1.HeaderText = "Acreedor  ."
        Me.Haber1.MappingName = "aHab1"
        Me.Haber1.NullText = ""
        Me.Haber1.ReadOnly = True
        Me.Haber1.Width = 105
        '
        'Debe2
        '
        Me.Debe2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Debe2.Format = "#,##0.00"
        Me.Debe2.FormatInfo = Nothing
        Me.Debe2.HeaderText = "Debe  ."
        Me.Debe2.MappingName = "aDeb2"
        Me.Debe2.NullText = ""
        Me.Debe2.ReadOnly = True
        Me.Debe2.Width = 105
        '
        'Haber2
        '
        Me.Haber2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Haber2.Format = "#,##0.00"
        Me.Haber2.FormatInfo = Nothing
        Me.Haber2.HeaderText = "Haber  ."
        Me.Haber2.MappingName = "aHab2"
        Me.Haber2.NullText = ""
        Me.Haber2.ReadOnly = True
        Me.Haber2.Width = 105
        '
        'Debe3
        '
        Me.Debe3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Debe3.Format = "#,##0.00"
        Me.Debe3.FormatInfo = Nothing
        Me.Debe3.HeaderText = "Deudor  ."
        Me.Debe3.MappingName = "aDeb3"
        Me.Debe3.NullText = ""
        Me.Debe3.ReadOnly = True
        Me.Debe3.Width = 105
        '
        'Haber3
        '
        Me.Haber3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Haber3.Format = "#,##0.00"
        Me.Haber3.FormatInfo = Nothing
        Me.Haber3.HeaderText = "Acreedor  ."
        Me.Haber3.MappingName = "aHab3"
        Me.Haber3.NullText = ""
        Me.Haber3.ReadOnly = True
        Me.Haber3.Width = 105
        '
        'lblMsgCtaAju
        '
        Me.lblMsgCtaAju.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgCtaAju.ForeColor = System.Drawing.Color.Red
        Me.lblMsgCtaAju.Location = New System.Drawing.Point(-62, -13)
        Me.lblMsgCtaAju.Name = "lblMsgCtaAju"
        Me.lblMsgCtaAju.Size = New System.Drawing.Size(352, 16)
        Me.lblMsgCtaAju.TabIndex = 70
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.lblDeb3)
        Me.GroupBox3.Controls.Add(Me.lblHab3)
        Me.GroupBox3.Controls.Add(Me.lblDeb2)
        Me.GroupBox3.Controls.Add(Me.lblHab2)
        Me.GroupBox3.Controls.Add(Me.lblDeb1)
        Me.GroupBox3.Controls.Add(Me.lblHab1)
        Me.GroupBox3.Location = New System.Drawing.Point(396, 598)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(592, 48)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(392, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "SALDO FINAL"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(200, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(192, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "MOVIMIENTOS"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "SALDO INICIAL"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.dtpFecImp)
        Me.GroupBox4.Location = New System.Drawing.Point(291, 598)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(104, 48)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkRep)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblMsgCtaAju)
        Me.GroupBox2.Location = New System.Drawing.Point(258, 598)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(32, 48)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Visible = False
        '
        'grdCdx2
        '
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(61, 606)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.Size = New System.Drawing.Size(15, 11)
        Me.grdCdx2.TabIndex = 74
        Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdCdx2.Visible = False
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx2
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabCdx2"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'grdCdx3
        '
        Me.grdCdx3.DataMember = ""
        Me.grdCdx3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx3.Location = New System.Drawing.Point(82, 606)
        Me.grdCdx3.Name = "grdCdx3"
        Me.grdCdx3.Size = New System.Drawing.Size(15, 11)
        Me.grdCdx3.TabIndex = 76
        Me.grdCdx3.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {New System.Windows.Forms.DataGridTableStyle()})
        Me.grdCdx3.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtMay2)
        Me.GroupBox5.Controls.Add(Me.txtMay1)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Location = New System.Drawing.Point(163, 598)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(93, 48)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmCnt_LibroMayor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 668)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grdCdx3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.grdCdx2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_LibroMayor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Imprimir Libro Mayor"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsMay1.ResumeLayout(False)
        Me.cmsMay2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
