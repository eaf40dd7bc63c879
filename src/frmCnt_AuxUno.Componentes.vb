Imports dllActualizaBDCnt.clsActualizaBDCnt
Imports System.Data.SqlClient
Imports System.Management
Imports System.Security.Cryptography


Namespace TeldeLio
Partial Public Class frmCnt_AuxUno
    Inherits System.Windows.Forms.Form


#Region " Código generado por el Diseñador de Windows Forms "

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_AuxUno))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Fecha = New DataGridTextBoxColumnNoActiveCell
        Me.Poliza = New DataGridTextBoxColumnNoActiveCell
        Me.Cuenta = New DataGridTextBoxColumnNoActiveCell
        Me.Concepto = New DataGridTextBoxColumnNoActiveCell
        Me.Inicial = New DataGridTextBoxColumnNoActiveCell
        Me.Debe = New DataGridTextBoxColumnNoActiveCell
        Me.Haber = New DataGridTextBoxColumnNoActiveCell
        Me.Final = New DataGridTextBoxColumnNoActiveCell
        Me.Referencia = New DataGridTextBoxColumnNoActiveCell
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpFecImp = New System.Windows.Forms.DateTimePicker
        Me.cmnuConCatCta = New System.Windows.Forms.MenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.CreaXml = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblFin = New System.Windows.Forms.Label
        Me.lblHab = New System.Windows.Forms.Label
        Me.lblDeb = New System.Windows.Forms.Label
        Me.lblIni = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.cmbMes2 = New System.Windows.Forms.ComboBox
        Me.cmbMes1 = New System.Windows.Forms.ComboBox
        Me.grdCta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.Cta = New DataGridTextBoxColumnNoActiveCell
        Me.Nom = New DataGridTextBoxColumnNoActiveCell
        Me.grdPol = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle
        Me.CuentaP = New DataGridTextBoxColumnNoActiveCell
        Me.DescP = New DataGridTextBoxColumnNoActiveCell
        Me.DebP = New DataGridTextBoxColumnNoActiveCell
        Me.HabP = New DataGridTextBoxColumnNoActiveCell
        Me.RegP = New DataGridTextBoxColumnNoActiveCell
        Me.NombreP = New DataGridTextBoxColumnNoActiveCell
        Me.txtCta = New System.Windows.Forms.TextBox
        Me.mnuCatCta = New System.Windows.Forms.ContextMenu
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.cmbAno = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblAno = New System.Windows.Forms.Label
        Me.btnFil = New System.Windows.Forms.Button
        Me.chkFil = New System.Windows.Forms.CheckBox
        Me.lblReg1 = New System.Windows.Forms.Label
        Me.lblReg2 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbTipAux = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtXml = New System.Windows.Forms.TextBox
        Me.txtNumTra = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtNumOrd = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbTipSol = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.chkRef = New System.Windows.Forms.CheckBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdCdx)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 300)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(928, 201)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "MOVIMIENTOS  DE  LA  CUENTA"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(912, 179)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.TabStop = False
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fecha, Me.Poliza, Me.Cuenta, Me.Concepto, Me.Inicial, Me.Debe, Me.Haber, Me.Final, Me.Referencia})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Fecha
        '
        Me.Fecha.Format = ""
        Me.Fecha.FormatInfo = Nothing
        Me.Fecha.HeaderText = "   Fecha"
        Me.Fecha.MappingName = "aFec"
        Me.Fecha.NullText = ""
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 70
        '
        'Poliza
        '
        Me.Poliza.Format = ""
        Me.Poliza.FormatInfo = Nothing
        Me.Poliza.HeaderText = "   Póliza"
        Me.Poliza.MappingName = "aCve"
        Me.Poliza.NullText = ""
        Me.Poliza.ReadOnly = True
        Me.Poliza.Width = 75
        '
        'Cuenta
        '
        Me.Cuenta.Format = ""
        Me.Cuenta.FormatInfo = Nothing
        Me.Cuenta.HeaderText = "         Cuenta"
        Me.Cuenta.MappingName = "aCta"
        Me.Cuenta.NullText = ""
        Me.Cuenta.ReadOnly = True
        Me.Cuenta.Width = 115
        '
        'Concepto
        '
        Me.Concepto.Format = ""
        Me.Concepto.FormatInfo = Nothing
        Me.Concepto.HeaderText = "                           Concepto"
        Me.Concepto.MappingName = "aDes"
        Me.Concepto.NullText = ""
        Me.Concepto.ReadOnly = True
        Me.Concepto.Width = 212
        '
        'Inicial
        '
        Me.Inicial.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Inicial.Format = "#,##0.00"
        Me.Inicial.FormatInfo = Nothing
        Me.Inicial.HeaderText = "Saldo Inicial  ."
        Me.Inicial.MappingName = "aIni"
        Me.Inicial.NullText = ""
        Me.Inicial.ReadOnly = True
        Me.Inicial.Width = 95
        '
        'Debe
        '
        Me.Debe.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Debe.Format = "#,##0.00"
        Me.Debe.FormatInfo = Nothing
        Me.Debe.HeaderText = "Debe ."
        Me.Debe.MappingName = "aDeb"
        Me.Debe.NullText = ""
        Me.Debe.ReadOnly = True
        Me.Debe.Width = 95
        '
        'Haber
        '
        Me.Haber.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Haber.Format = "#,##0.00"
        Me.Haber.FormatInfo = Nothing
        Me.Haber.HeaderText = "Haber ."
        Me.Haber.MappingName = "aHab"
        Me.Haber.NullText = ""
        Me.Haber.ReadOnly = True
        Me.Haber.Width = 95
        '
        'Final
        '
        Me.Final.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Final.Format = "#,##0.00"
        Me.Final.FormatInfo = Nothing
        Me.Final.HeaderText = "Saldo Final  ."
        Me.Final.MappingName = "aFin"
        Me.Final.NullText = ""
        Me.Final.ReadOnly = True
        Me.Final.Width = 95
        '
        'Referencia
        '
        Me.Referencia.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Referencia.Format = ""
        Me.Referencia.FormatInfo = Nothing
        Me.Referencia.HeaderText = "Referencia ."
        Me.Referencia.MappingName = "aRef"
        Me.Referencia.NullText = ""
        Me.Referencia.ReadOnly = True
        Me.Referencia.Width = 70
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 619)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 78
        Me.PicLogo.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.dtpFecImp)
        Me.GroupBox2.Location = New System.Drawing.Point(832, 555)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(104, 48)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "Impresión"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        '
        'cmnuConCatCta
        '
        Me.cmnuConCatCta.Index = 0
        Me.cmnuConCatCta.Text = "&Consultar catálogo de cuentas"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "Xml.ico")
        Me.imlToolBar.Images.SetKeyName(5, "Sat.ico")
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton4, Me.CreaXml, Me.ToolBarButton5, Me.ToolBarButton6})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(942, 28)
        Me.tbaPrincipal.TabIndex = 80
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
        Me.ExhibeTodo.ToolTipText = "Exhibe todo"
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
        'CreaXml
        '
        Me.CreaXml.ImageIndex = 4
        Me.CreaXml.Name = "CreaXml"
        Me.CreaXml.ToolTipText = "Crear archivo XML"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 5
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.ToolTipText = "Validar Xml"
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(708, 622)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(104, 24)
        Me.lblNomMes.TabIndex = 82
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'lblFin
        '
        Me.lblFin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFin.Location = New System.Drawing.Point(344, 24)
        Me.lblFin.Name = "lblFin"
        Me.lblFin.Size = New System.Drawing.Size(96, 16)
        Me.lblFin.TabIndex = 69
        Me.lblFin.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblFin, "Saldo Final")
        '
        'lblHab
        '
        Me.lblHab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHab.Location = New System.Drawing.Point(248, 24)
        Me.lblHab.Name = "lblHab"
        Me.lblHab.Size = New System.Drawing.Size(96, 16)
        Me.lblHab.TabIndex = 67
        Me.lblHab.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblHab, "Total Haber")
        '
        'lblDeb
        '
        Me.lblDeb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeb.Location = New System.Drawing.Point(152, 24)
        Me.lblDeb.Name = "lblDeb"
        Me.lblDeb.Size = New System.Drawing.Size(96, 16)
        Me.lblDeb.TabIndex = 60
        Me.lblDeb.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblDeb, "Total Debe")
        '
        'lblIni
        '
        Me.lblIni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIni.Location = New System.Drawing.Point(56, 24)
        Me.lblIni.Name = "lblIni"
        Me.lblIni.Size = New System.Drawing.Size(96, 16)
        Me.lblIni.TabIndex = 61
        Me.lblIni.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblIni, "Saldo Inicial")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(8, 24)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.lblReg.TabIndex = 63
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'cmbMes2
        '
        Me.cmbMes2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMes2.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.cmbMes2.Location = New System.Drawing.Point(48, 24)
        Me.cmbMes2.MaxLength = 2
        Me.cmbMes2.Name = "cmbMes2"
        Me.cmbMes2.Size = New System.Drawing.Size(40, 21)
        Me.cmbMes2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbMes2, "Mes Final")
        '
        'cmbMes1
        '
        Me.cmbMes1.DisplayMember = "01"
        Me.cmbMes1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMes1.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.cmbMes1.Location = New System.Drawing.Point(8, 24)
        Me.cmbMes1.MaxLength = 2
        Me.cmbMes1.Name = "cmbMes1"
        Me.cmbMes1.Size = New System.Drawing.Size(40, 21)
        Me.cmbMes1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbMes1, "Mes Inicial")
        Me.cmbMes1.ValueMember = "01"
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
        Me.grdCta.Size = New System.Drawing.Size(328, 224)
        Me.grdCta.TabIndex = 0
        Me.grdCta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdCta, "Clic en registro para exhibir movimientos.  Clic en columna para ordenar")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdCta
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cta, Me.Nom})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "grdCta"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'Cta
        '
        Me.Cta.Format = ""
        Me.Cta.FormatInfo = Nothing
        Me.Cta.HeaderText = "     Cuenta"
        Me.Cta.MappingName = "aCta"
        Me.Cta.NullText = ""
        Me.Cta.ReadOnly = True
        Me.Cta.Width = 115
        '
        'Nom
        '
        Me.Nom.Format = ""
        Me.Nom.FormatInfo = Nothing
        Me.Nom.HeaderText = "                         Descripción"
        Me.Nom.MappingName = "aNom"
        Me.Nom.NullText = ""
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 320
        '
        'grdPol
        '
        Me.grdPol.CaptionForeColor = System.Drawing.Color.White
        Me.grdPol.CaptionText = "POLIZA"
        Me.grdPol.DataMember = ""
        Me.grdPol.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPol.Location = New System.Drawing.Point(8, 16)
        Me.grdPol.Name = "grdPol"
        Me.grdPol.ReadOnly = True
        Me.grdPol.Size = New System.Drawing.Size(568, 224)
        Me.grdPol.TabIndex = 0
        Me.grdPol.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        Me.ToolTip1.SetToolTip(Me.grdPol, "DobleClic para imprimir póliza")
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.DataGrid = Me.grdPol
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CuentaP, Me.DescP, Me.DebP, Me.HabP, Me.RegP, Me.NombreP})
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "grdPol"
        Me.DataGridTableStyle3.ReadOnly = True
        '
        'CuentaP
        '
        Me.CuentaP.Format = ""
        Me.CuentaP.FormatInfo = Nothing
        Me.CuentaP.HeaderText = "          Cuenta"
        Me.CuentaP.MappingName = "aCta"
        Me.CuentaP.NullText = ""
        Me.CuentaP.ReadOnly = True
        Me.CuentaP.Width = 115
        '
        'DescP
        '
        Me.DescP.Format = ""
        Me.DescP.FormatInfo = Nothing
        Me.DescP.HeaderText = "                   Concepto"
        Me.DescP.MappingName = "aDes"
        Me.DescP.NullText = ""
        Me.DescP.ReadOnly = True
        Me.DescP.Width = 210
        '
        'DebP
        '
        Me.DebP.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DebP.Format = "#,##0.00"
        Me.DebP.FormatInfo = Nothing
        Me.DebP.HeaderText = "Debe  ."
        Me.DebP.MappingName = "aDeb"
        Me.DebP.NullText = ""
        Me.DebP.ReadOnly = True
        Me.DebP.Width = 105
        '
        'HabP
        '
        Me.HabP.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.HabP.Format = "#,##0.00"
        Me.HabP.FormatInfo = Nothing
        Me.HabP.HeaderText = "Haber  ."
        Me.HabP.MappingName = "aHab"
        Me.HabP.NullText = ""
        Me.HabP.ReadOnly = True
        Me.HabP.Width = 105
        '
        'RegP
        '
        Me.RegP.Format = ""
        Me.RegP.FormatInfo = Nothing
        Me.RegP.HeaderText = "Referencia"
        Me.RegP.MappingName = "aRef"
        Me.RegP.NullText = ""
        Me.RegP.ReadOnly = True
        Me.RegP.Width = 65
        '
        'NombreP
        '
        Me.NombreP.Format = ""
        Me.NombreP.FormatInfo = Nothing
        Me.NombreP.HeaderText = "         Nombre"
        Me.NombreP.MappingName = "aNom"
        Me.NombreP.NullText = ""
        Me.NombreP.ReadOnly = True
        Me.NombreP.Width = 190
        '
        'txtCta
        '
        Me.txtCta.ContextMenu = Me.mnuCatCta
        Me.txtCta.Location = New System.Drawing.Point(8, 24)
        Me.txtCta.MaxLength = 60
        Me.txtCta.Name = "txtCta"
        Me.txtCta.Size = New System.Drawing.Size(112, 20)
        Me.txtCta.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCta, "Cuenta contable.")
        '
        'mnuCatCta
        '
        Me.mnuCatCta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConCatCta})
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(160, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre de la cuenta")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 655)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(942, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 91
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'cmbAno
        '
        Me.cmbAno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAno.Location = New System.Drawing.Point(8, 24)
        Me.cmbAno.Name = "cmbAno"
        Me.cmbAno.Size = New System.Drawing.Size(56, 21)
        Me.cmbAno.TabIndex = 92
        Me.ToolTip1.SetToolTip(Me.cmbAno, "Seleccionar Base de Datos")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(8, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "Año"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Año de operación. Base de Datos.")
        '
        'lblAno
        '
        Me.lblAno.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno.ForeColor = System.Drawing.Color.Red
        Me.lblAno.Location = New System.Drawing.Point(854, 622)
        Me.lblAno.Name = "lblAno"
        Me.lblAno.Size = New System.Drawing.Size(64, 24)
        Me.lblAno.TabIndex = 94
        Me.lblAno.Text = "2010"
        Me.lblAno.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblAno, "Año de operación")
        '
        'btnFil
        '
        Me.btnFil.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFil.ForeColor = System.Drawing.Color.Blue
        Me.btnFil.Location = New System.Drawing.Point(8, 9)
        Me.btnFil.Name = "btnFil"
        Me.btnFil.Size = New System.Drawing.Size(40, 18)
        Me.btnFil.TabIndex = 0
        Me.btnFil.Text = "Filtrar"
        Me.ToolTip1.SetToolTip(Me.btnFil, "Filtrar")
        '
        'chkFil
        '
        Me.chkFil.Location = New System.Drawing.Point(21, 28)
        Me.chkFil.Name = "chkFil"
        Me.chkFil.Size = New System.Drawing.Size(16, 16)
        Me.chkFil.TabIndex = 1
        Me.chkFil.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkFil, "Deshabilitar filtro automático")
        '
        'lblReg1
        '
        Me.lblReg1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg1.Location = New System.Drawing.Point(295, 243)
        Me.lblReg1.Name = "lblReg1"
        Me.lblReg1.Size = New System.Drawing.Size(41, 16)
        Me.lblReg1.TabIndex = 186
        Me.lblReg1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg1, "Total registros")
        '
        'lblReg2
        '
        Me.lblReg2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg2.Location = New System.Drawing.Point(535, 243)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(41, 16)
        Me.lblReg2.TabIndex = 186
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg2, "Total registros")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(4, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(117, 16)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "Tipo de Auxiliar"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Tipo de Auxiliar")
        '
        'cmbTipAux
        '
        Me.cmbTipAux.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipAux.Items.AddRange(New Object() {"Auxiliar de cuentas", "Auxiliar de folios"})
        Me.cmbTipAux.Location = New System.Drawing.Point(4, 26)
        Me.cmbTipAux.Name = "cmbTipAux"
        Me.cmbTipAux.Size = New System.Drawing.Size(117, 21)
        Me.cmbTipAux.TabIndex = 170
        Me.ToolTip1.SetToolTip(Me.cmbTipAux, "Tipo de auxiliar SAT")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(232, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 20)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = ".xml"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label11, "Nombre de archivo XML")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 20)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Archivo XML"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "Nombre de archivo XML")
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
        'txtNumTra
        '
        Me.txtNumTra.Location = New System.Drawing.Point(108, 68)
        Me.txtNumTra.MaxLength = 10
        Me.txtNumTra.Name = "txtNumTra"
        Me.txtNumTra.Size = New System.Drawing.Size(104, 20)
        Me.txtNumTra.TabIndex = 184
        Me.ToolTip1.SetToolTip(Me.txtNumTra, "Numero de trámite")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(108, 52)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 16)
        Me.Label15.TabIndex = 69
        Me.Label15.Text = "Número de trámite"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Número de trámite")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(4, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(162, 16)
        Me.Label16.TabIndex = 69
        Me.Label16.Text = "Tipo de Solicitud"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Tipo de solicitud SAT")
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
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(4, 52)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(104, 16)
        Me.Label17.TabIndex = 69
        Me.Label17.Text = "Número de Orden"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Número de Orden asignado al acto de fiscalización")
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.lblFin)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.lblHab)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.lblDeb)
        Me.GroupBox3.Controls.Add(Me.lblIni)
        Me.GroupBox3.Controls.Add(Me.lblReg)
        Me.GroupBox3.Location = New System.Drawing.Point(464, 507)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(472, 48)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(344, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.TabIndex = 70
        Me.Label8.Text = "Saldo Final"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(248, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "Haber"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 16)
        Me.Label7.TabIndex = 66
        Me.Label7.Text = "Movs"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(56, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 65
        Me.Label6.Text = "Saldo Inicial"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(152, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 64
        Me.Label5.Text = "Debe"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.cmbMes2)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.cmbMes1)
        Me.GroupBox5.Location = New System.Drawing.Point(368, 507)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(48, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 63
        Me.Label4.Text = "Mes"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 61
        Me.Label10.Text = "Mes "
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblReg1)
        Me.GroupBox6.Controls.Add(Me.grdCta)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(344, 262)
        Me.GroupBox6.TabIndex = 87
        Me.GroupBox6.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblReg2)
        Me.GroupBox1.Controls.Add(Me.grdPol)
        Me.GroupBox1.Location = New System.Drawing.Point(352, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(584, 262)
        Me.GroupBox1.TabIndex = 88
        Me.GroupBox1.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.txtCta)
        Me.GroupBox7.Location = New System.Drawing.Point(64, 507)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(128, 48)
        Me.GroupBox7.TabIndex = 89
        Me.GroupBox7.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Cuenta Contable"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.Controls.Add(Me.txtNombre)
        Me.GroupBox8.Location = New System.Drawing.Point(192, 507)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(176, 48)
        Me.GroupBox8.TabIndex = 90
        Me.GroupBox8.TabStop = False
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 16)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Búsqueda por descripción"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label12)
        Me.GroupBox9.Controls.Add(Me.cmbAno)
        Me.GroupBox9.Location = New System.Drawing.Point(752, 555)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox9.TabIndex = 93
        Me.GroupBox9.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkFil)
        Me.GroupBox10.Controls.Add(Me.btnFil)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 507)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(56, 48)
        Me.GroupBox10.TabIndex = 95
        Me.GroupBox10.TabStop = False
        '
        'chkRef
        '
        Me.chkRef.AutoSize = True
        Me.chkRef.Location = New System.Drawing.Point(148, 634)
        Me.chkRef.Name = "chkRef"
        Me.chkRef.Size = New System.Drawing.Size(113, 17)
        Me.chkRef.TabIndex = 96
        Me.chkRef.Text = "Agregar referencia"
        Me.chkRef.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label13)
        Me.GroupBox11.Controls.Add(Me.cmbTipAux)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 549)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(130, 53)
        Me.GroupBox11.TabIndex = 188
        Me.GroupBox11.TabStop = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label11)
        Me.GroupBox12.Controls.Add(Me.Label14)
        Me.GroupBox12.Controls.Add(Me.txtXml)
        Me.GroupBox12.Location = New System.Drawing.Point(148, 573)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(268, 31)
        Me.GroupBox12.TabIndex = 189
        Me.GroupBox12.TabStop = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.txtNumTra)
        Me.GroupBox13.Controls.Add(Me.Label15)
        Me.GroupBox13.Controls.Add(Me.Label16)
        Me.GroupBox13.Controls.Add(Me.txtNumOrd)
        Me.GroupBox13.Controls.Add(Me.Label17)
        Me.GroupBox13.Controls.Add(Me.cmbTipSol)
        Me.GroupBox13.Location = New System.Drawing.Point(442, 558)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(227, 93)
        Me.GroupBox13.TabIndex = 190
        Me.GroupBox13.TabStop = False
        '
        'frmCnt_AuxUno
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(942, 671)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.chkRef)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.lblAno)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_AuxUno"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Imprimir Auxiliares"
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
