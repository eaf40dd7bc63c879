Namespace TeldeLio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCnt_CrearRepPer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_CrearRepPer))
        Me.fraCdx = New System.Windows.Forms.GroupBox()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Orden = New DataGridTextBoxColumnNoActiveCell()
        Me.Cuenta1 = New DataGridTextBoxColumnNoActiveCell()
        Me.Nombre1 = New DataGridTextBoxColumnNoActiveCell()
        Me.Reg1 = New DataGridTextBoxColumnNoActiveCell()
        Me.Numero1 = New DataGridTextBoxColumnNoActiveCell()
        Me.Formula1 = New DataGridTextBoxColumnNoActiveCell()
        Me.cmnuCatCta = New System.Windows.Forms.ContextMenu()
        Me.mnuConCatCta = New System.Windows.Forms.MenuItem()
        Me.cmnuRepPer = New System.Windows.Forms.ContextMenu()
        Me.cmnConConc = New System.Windows.Forms.MenuItem()
        Me.cmnAltaRepPer = New System.Windows.Forms.MenuItem()
        Me.Imprimir1 = New System.Windows.Forms.ToolBarButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Grabar = New System.Windows.Forms.ToolBarButton()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.btbaSep3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.Borrar = New System.Windows.Forms.ToolBarButton()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.AltaRep = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.Limpiar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.btbaSep4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.Cancelar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.Imprimir2 = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCc1 = New System.Windows.Forms.TextBox()
        Me.cmbReg1 = New System.Windows.Forms.ComboBox()
        Me.cmbNum1 = New System.Windows.Forms.ComboBox()
        Me.txtFor1 = New System.Windows.Forms.TextBox()
        Me.txtDes1 = New System.Windows.Forms.TextBox()
        Me.cmbOrd = New System.Windows.Forms.ComboBox()
        Me.txtCc2 = New System.Windows.Forms.TextBox()
        Me.txtRep = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.txtCc4 = New System.Windows.Forms.TextBox()
        Me.txtCc3 = New System.Windows.Forms.TextBox()
        Me.fraCta = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblNomRep = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Bw1 = New System.ComponentModel.BackgroundWorker()
        Me.chkRep = New System.Windows.Forms.CheckBox()
        Me.fraCdx.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCta.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraCdx
        '
        Me.fraCdx.Controls.Add(Me.grdCdx)
        Me.fraCdx.Location = New System.Drawing.Point(8, 165)
        Me.fraCdx.Name = "fraCdx"
        Me.fraCdx.Size = New System.Drawing.Size(980, 443)
        Me.fraCdx.TabIndex = 3
        Me.fraCdx.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "REPORTE   PERSONALIZADO"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(966, 421)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Click o doble click en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Orden, Me.Cuenta1, Me.Nombre1, Me.Reg1, Me.Numero1, Me.Formula1})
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
        'Cuenta1
        '
        Me.Cuenta1.Format = ""
        Me.Cuenta1.FormatInfo = Nothing
        Me.Cuenta1.HeaderText = "   Cuenta contable"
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
        'cmnuRepPer
        '
        Me.cmnuRepPer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnConConc, Me.cmnAltaRepPer})
        '
        'cmnConConc
        '
        Me.cmnConConc.Index = 0
        Me.cmnConConc.Text = "&Consultar reportes personalizados"
        '
        'cmnAltaRepPer
        '
        Me.cmnAltaRepPer.Index = 1
        Me.cmnAltaRepPer.Text = "&Alta de reportes personalizados"
        '
        'Imprimir1
        '
        Me.Imprimir1.ImageIndex = 0
        Me.Imprimir1.Name = "Imprimir1"
        Me.Imprimir1.ToolTipText = "Imprimir reporte"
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
        Me.lblNomMes.Location = New System.Drawing.Point(224, 576)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 63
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
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.ToolBarButton12, Me.AltaRep, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton4, Me.Limpiar, Me.btbaSep3, Me.Borrar, Me.ToolBarButton3, Me.Grabar, Me.btbaSep4, Me.ToolBarButton5, Me.ToolBarButton6, Me.Imprimir1, Me.ToolBarButton7, Me.Cancelar, Me.ToolBarButton8, Me.Imprimir2})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(1000, 28)
        Me.tbaPrincipal.TabIndex = 57
        '
        'AltaRep
        '
        Me.AltaRep.ImageIndex = 5
        Me.AltaRep.Name = "AltaRep"
        Me.AltaRep.ToolTipText = "Alta de reportes personalizados"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 7
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Nuevo reporte"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir2
        '
        Me.Imprimir2.ImageIndex = 8
        Me.Imprimir2.Name = "Imprimir2"
        Me.Imprimir2.ToolTipText = "Imprimir fórmulas"
        Me.Imprimir2.Visible = False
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
        Me.imlToolBar.Images.SetKeyName(8, "print.gif")
        '
        'txtCc1
        '
        Me.txtCc1.ContextMenu = Me.cmnuCatCta
        Me.txtCc1.Location = New System.Drawing.Point(133, 29)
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
        Me.cmbReg1.Items.AddRange(New Object() {"Cuenta", "Subtotal", "Total", "Espacio", "Porcentaje"})
        Me.cmbReg1.Location = New System.Drawing.Point(54, 28)
        Me.cmbReg1.Name = "cmbReg1"
        Me.cmbReg1.Size = New System.Drawing.Size(79, 21)
        Me.cmbReg1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbReg1, "Tipo de registro")
        '
        'cmbNum1
        '
        Me.cmbNum1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNum1.ItemHeight = 13
        Me.cmbNum1.Location = New System.Drawing.Point(132, 52)
        Me.cmbNum1.MaxDropDownItems = 30
        Me.cmbNum1.Name = "cmbNum1"
        Me.cmbNum1.Size = New System.Drawing.Size(40, 21)
        Me.cmbNum1.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbNum1, "Número de Subtotal")
        '
        'txtFor1
        '
        Me.txtFor1.Location = New System.Drawing.Point(172, 52)
        Me.txtFor1.MaxLength = 2000
        Me.txtFor1.Name = "txtFor1"
        Me.txtFor1.Size = New System.Drawing.Size(786, 20)
        Me.txtFor1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtFor1, "Fórmula del subtotal ( +  -  * )")
        '
        'txtDes1
        '
        Me.txtDes1.Location = New System.Drawing.Point(261, 29)
        Me.txtDes1.MaxLength = 100
        Me.txtDes1.Name = "txtDes1"
        Me.txtDes1.Size = New System.Drawing.Size(369, 20)
        Me.txtDes1.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtDes1, "Descripción de la cuenta de mayor")
        '
        'cmbOrd
        '
        Me.cmbOrd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrd.ItemHeight = 13
        Me.cmbOrd.Location = New System.Drawing.Point(6, 28)
        Me.cmbOrd.MaxDropDownItems = 40
        Me.cmbOrd.Name = "cmbOrd"
        Me.cmbOrd.Size = New System.Drawing.Size(48, 21)
        Me.cmbOrd.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbOrd, "Campo de ordenamiento")
        '
        'txtCc2
        '
        Me.txtCc2.Location = New System.Drawing.Point(165, 29)
        Me.txtCc2.MaxLength = 4
        Me.txtCc2.Name = "txtCc2"
        Me.txtCc2.Size = New System.Drawing.Size(32, 20)
        Me.txtCc2.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCc2, "SubCuenta")
        '
        'txtRep
        '
        Me.txtRep.ContextMenu = Me.cmnuRepPer
        Me.txtRep.Location = New System.Drawing.Point(40, 24)
        Me.txtRep.MaxLength = 3
        Me.txtRep.Name = "txtRep"
        Me.txtRep.Size = New System.Drawing.Size(48, 20)
        Me.txtRep.TabIndex = 0
        Me.txtRep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtRep, "Clic derecho para consultar reportes")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 81
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Reporte personalizado")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(1000, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(941, 615)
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
        Me.btnCancelar.Location = New System.Drawing.Point(123, 615)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(49, 31)
        Me.btnCancelar.TabIndex = 184
        Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancelar proceso")
        Me.btnCancelar.UseVisualStyleBackColor = False
        Me.btnCancelar.Visible = False
        '
        'txtCc4
        '
        Me.txtCc4.Location = New System.Drawing.Point(229, 29)
        Me.txtCc4.MaxLength = 4
        Me.txtCc4.Name = "txtCc4"
        Me.txtCc4.Size = New System.Drawing.Size(32, 20)
        Me.txtCc4.TabIndex = 79
        Me.ToolTip1.SetToolTip(Me.txtCc4, "SubCuenta3")
        '
        'txtCc3
        '
        Me.txtCc3.Location = New System.Drawing.Point(197, 29)
        Me.txtCc3.MaxLength = 4
        Me.txtCc3.Name = "txtCc3"
        Me.txtCc3.Size = New System.Drawing.Size(32, 20)
        Me.txtCc3.TabIndex = 78
        Me.ToolTip1.SetToolTip(Me.txtCc3, "SubCuenta2")
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.txtCc4)
        Me.fraCta.Controls.Add(Me.txtCc3)
        Me.fraCta.Controls.Add(Me.Label2)
        Me.fraCta.Controls.Add(Me.cmbOrd)
        Me.fraCta.Controls.Add(Me.txtCc2)
        Me.fraCta.Controls.Add(Me.Label5)
        Me.fraCta.Controls.Add(Me.txtCc1)
        Me.fraCta.Controls.Add(Me.cmbReg1)
        Me.fraCta.Controls.Add(Me.cmbNum1)
        Me.fraCta.Controls.Add(Me.Label4)
        Me.fraCta.Controls.Add(Me.txtFor1)
        Me.fraCta.Controls.Add(Me.Label1)
        Me.fraCta.Controls.Add(Me.txtDes1)
        Me.fraCta.Location = New System.Drawing.Point(8, 86)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(980, 78)
        Me.fraCta.TabIndex = 2
        Me.fraCta.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(6, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "Orden"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(261, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(369, 16)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "Descripción "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(133, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Cuenta"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(54, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 16)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Registro"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(16, 614)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 70
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblNomRep)
        Me.GroupBox1.Controls.Add(Me.txtRep)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lblNomRep
        '
        Me.lblNomRep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomRep.Location = New System.Drawing.Point(88, 24)
        Me.lblNomRep.Name = "lblNomRep"
        Me.lblNomRep.Size = New System.Drawing.Size(328, 20)
        Me.lblNomRep.TabIndex = 82
        Me.lblNomRep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(88, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(328, 16)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Nombre del Reporte"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(40, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "Reporte"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkRep
        '
        Me.chkRep.AutoSize = True
        Me.chkRep.Location = New System.Drawing.Point(777, 616)
        Me.chkRep.Name = "chkRep"
        Me.chkRep.Size = New System.Drawing.Size(103, 17)
        Me.chkRep.TabIndex = 185
        Me.chkRep.Text = "Imprimir fórmulas"
        Me.chkRep.UseVisualStyleBackColor = True
        '
        'frmCnt_CrearRepPer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 668)
        Me.Controls.Add(Me.chkRep)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.fraCta)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.fraCdx)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_CrearRepPer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Crear Reporte Personalizado"
        Me.fraCdx.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCta.ResumeLayout(False)
        Me.fraCta.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents cmnuCatCta As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCta As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btbaSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents btbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents btbaSep4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fraCta As System.Windows.Forms.GroupBox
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
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtRep As System.Windows.Forms.TextBox
    Friend WithEvents fraCdx As System.Windows.Forms.GroupBox
    Friend WithEvents AltaRep As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblNomRep As System.Windows.Forms.Label
    Friend WithEvents cmnuRepPer As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnConConc As System.Windows.Forms.MenuItem
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents Bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
    Friend WithEvents chkRep As System.Windows.Forms.CheckBox
    Friend WithEvents cmnAltaRepPer As System.Windows.Forms.MenuItem
End Class
End Namespace
