Namespace TeldeLio
Partial Class frmCnt_ManModPol
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_ManModPol))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cuenta = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Descripcion = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Concepto = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Debe = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Haber = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Referencia = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.UuidCdx = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.RfcCdx = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.TcCdx = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtConcPol = New System.Windows.Forms.TextBox
        Me.cmnuConc = New System.Windows.Forms.ContextMenu
        Me.cmnuConConc = New System.Windows.Forms.MenuItem
        Me.cmnuConcPol = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuConConcPol = New System.Windows.Forms.ToolStripMenuItem
        Me.lblMayor = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtRef = New System.Windows.Forms.TextBox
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
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.txtConc = New System.Windows.Forms.TextBox
        Me.btnModificar = New System.Windows.Forms.Button
        Me.chkPoliza = New System.Windows.Forms.CheckBox
        Me.lblMsg = New System.Windows.Forms.Label
        Me.cmnuTip = New System.Windows.Forms.ContextMenu
        Me.cmnuConTipPol = New System.Windows.Forms.MenuItem
        Me.AltaCtas = New System.Windows.Forms.ToolBarButton
        Me.ConConc = New System.Windows.Forms.ToolBarButton
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblSub2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblHaber = New System.Windows.Forms.Label
        Me.lblDebe = New System.Windows.Forms.Label
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton
        Me.lblSub1 = New System.Windows.Forms.Label
        Me.ConCtas = New System.Windows.Forms.ToolBarButton
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblFolio = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblMes = New System.Windows.Forms.Label
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.lblDescPol = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Registrar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.btbaSep3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ConTipPol = New System.Windows.Forms.ToolBarButton
        Me.btbaSep2 = New System.Windows.Forms.ToolBarButton
        Me.AltaTipPol = New System.Windows.Forms.ToolBarButton
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.btbaSep4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton17 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton20 = New System.Windows.Forms.ToolBarButton
        Me.AltaConc = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.BorrarConc = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.CancMov = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton18 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton19 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDif = New System.Windows.Forms.Label
        Me.lblPol = New System.Windows.Forms.Label
        Me.lblE = New System.Windows.Forms.Label
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.cmsConBanDes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.txtOri = New System.Windows.Forms.TextBox
        Me.cmsConBanOri = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsBancosOrigen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAltaBancos = New System.Windows.Forms.ToolStripMenuItem
        Me.txtCtaDes = New System.Windows.Forms.TextBox
        Me.txtCtaOri = New System.Windows.Forms.TextBox
        Me.txtBanDesSat = New System.Windows.Forms.TextBox
        Me.cmsConBanSatDes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsBancosSatDes = New System.Windows.Forms.ToolStripMenuItem
        Me.txtBanOriSat = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtMetPag = New System.Windows.Forms.TextBox
        Me.cmnuMetPag = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCatálogoMétodosDePagoSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtTc = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtMon = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtUuid = New System.Windows.Forms.TextBox
        Me.cmsConsFolFis = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarFolioFiscalUUIDCFDIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lblRfcBenef = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblNomBanDes = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtNomBenef = New System.Windows.Forms.TextBox
        Me.txtRfcBenef = New System.Windows.Forms.TextBox
        Me.cmsConRfc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem
        Me.lblNomBanOri = New System.Windows.Forms.Label
        Me.cmsConBanSat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsBancosSat = New System.Windows.Forms.ToolStripMenuItem
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.PicLogoF = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.fraCamposSat = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.ToolBarButton21 = New System.Windows.Forms.ToolBarButton
        Me.Uuid = New System.Windows.Forms.ToolBarButton
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.cmnuConcPol.SuspendLayout()
        Me.fraCta.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.cmsConBanDes.SuspendLayout()
        Me.cmsConBanOri.SuspendLayout()
        Me.cmsConBanSatDes.SuspendLayout()
        Me.cmnuMetPag.SuspendLayout()
        Me.cmsConsFolFis.SuspendLayout()
        Me.cmsConRfc.SuspendLayout()
        Me.cmsConBanSat.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCamposSat.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdCdx)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 245)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(904, 376)
        Me.GroupBox4.TabIndex = 56
        Me.GroupBox4.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionBackColor = System.Drawing.Color.Orange
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(888, 354)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Click o doble click en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cuenta, Me.Descripcion, Me.Concepto, Me.Debe, Me.Haber, Me.Referencia, Me.UuidCdx, Me.RfcCdx, Me.TcCdx})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblGrid"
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
        Me.Descripcion.Width = 185
        '
        'Concepto
        '
        Me.Concepto.Format = ""
        Me.Concepto.FormatInfo = Nothing
        Me.Concepto.HeaderText = "                                          Concepto"
        Me.Concepto.MappingName = "aDes"
        Me.Concepto.NullText = ""
        Me.Concepto.ReadOnly = True
        Me.Concepto.Width = 312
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
        'Referencia
        '
        Me.Referencia.Format = ""
        Me.Referencia.FormatInfo = Nothing
        Me.Referencia.HeaderText = "Referencia"
        Me.Referencia.MappingName = "aRef"
        Me.Referencia.NullText = ""
        Me.Referencia.ReadOnly = True
        Me.Referencia.Width = 65
        '
        'UuidCdx
        '
        Me.UuidCdx.Format = ""
        Me.UuidCdx.FormatInfo = Nothing
        Me.UuidCdx.HeaderText = "                  Folio fiscal (Uuid)"
        Me.UuidCdx.MappingName = "aUuidCdx"
        Me.UuidCdx.NullText = ""
        Me.UuidCdx.ReadOnly = True
        Me.UuidCdx.Width = 245
        '
        'RfcCdx
        '
        Me.RfcCdx.Format = ""
        Me.RfcCdx.FormatInfo = Nothing
        Me.RfcCdx.HeaderText = "           Rfc"
        Me.RfcCdx.MappingName = "aRfcCdx"
        Me.RfcCdx.NullText = ""
        Me.RfcCdx.ReadOnly = True
        Me.RfcCdx.Width = 105
        '
        'TcCdx
        '
        Me.TcCdx.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.TcCdx.Format = "##0.00000"
        Me.TcCdx.FormatInfo = Nothing
        Me.TcCdx.HeaderText = "TipCam  ."
        Me.TcCdx.MappingName = "aTcCdx"
        Me.TcCdx.NullText = ""
        Me.TcCdx.ReadOnly = True
        Me.TcCdx.Width = 75
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtConcPol)
        Me.GroupBox3.Controls.Add(Me.lblMayor)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtRef)
        Me.GroupBox3.Controls.Add(Me.fraCta)
        Me.GroupBox3.Controls.Add(Me.btnBorrar)
        Me.GroupBox3.Controls.Add(Me.txtConc)
        Me.GroupBox3.Controls.Add(Me.btnModificar)
        Me.GroupBox3.Controls.Add(Me.chkPoliza)
        Me.GroupBox3.Controls.Add(Me.lblMsg)
        Me.GroupBox3.Location = New System.Drawing.Point(144, 32)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(768, 112)
        Me.GroupBox3.TabIndex = 55
        Me.GroupBox3.TabStop = False
        '
        'txtConcPol
        '
        Me.txtConcPol.ContextMenu = Me.cmnuConc
        Me.txtConcPol.ContextMenuStrip = Me.cmnuConcPol
        Me.txtConcPol.Location = New System.Drawing.Point(184, 57)
        Me.txtConcPol.MaxLength = 150
        Me.txtConcPol.Name = "txtConcPol"
        Me.txtConcPol.Size = New System.Drawing.Size(336, 20)
        Me.txtConcPol.TabIndex = 74
        Me.ToolTip1.SetToolTip(Me.txtConcPol, "Descripción de la póliza. Clic derecho para consultar conceptos.")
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
        'cmnuConcPol
        '
        Me.cmnuConcPol.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuConConcPol})
        Me.cmnuConcPol.Name = "cmnuConcPol"
        Me.cmnuConcPol.Size = New System.Drawing.Size(184, 26)
        '
        'cmnuConConcPol
        '
        Me.cmnuConConcPol.Name = "cmnuConConcPol"
        Me.cmnuConConcPol.Size = New System.Drawing.Size(183, 22)
        Me.cmnuConConcPol.Text = "&Consultar conceptos"
        '
        'lblMayor
        '
        Me.lblMayor.AutoSize = True
        Me.lblMayor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMayor.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblMayor.Location = New System.Drawing.Point(536, 58)
        Me.lblMayor.Name = "lblMayor"
        Me.lblMayor.Size = New System.Drawing.Size(0, 13)
        Me.lblMayor.TabIndex = 71
        Me.lblMayor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMayor, "Cuenta de Mayor")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Green
        Me.Label10.Location = New System.Drawing.Point(536, 87)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 13)
        Me.Label10.TabIndex = 73
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label10, "Sub Cuenta 2")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label11.Location = New System.Drawing.Point(536, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 13)
        Me.Label11.TabIndex = 72
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label11, "Sub Cuenta 1")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(112, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 53
        Me.Label8.Text = "Referencia"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Número de cheque o documento.  Se utiliza para conciliar bancos.")
        '
        'txtRef
        '
        Me.txtRef.Location = New System.Drawing.Point(112, 84)
        Me.txtRef.MaxLength = 8
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(64, 20)
        Me.txtRef.TabIndex = 70
        Me.txtRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtRef, "Número de cheque o documento.  Se utiliza para conciliar bancos.")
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
        Me.mnuConCatCta.Text = "&Consultar catáogo de cuentas"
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
        Me.txtConc.Location = New System.Drawing.Point(184, 77)
        Me.txtConc.MaxLength = 150
        Me.txtConc.Multiline = True
        Me.txtConc.Name = "txtConc"
        Me.txtConc.Size = New System.Drawing.Size(336, 32)
        Me.txtConc.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtConc, "Descripción del movimiento. Clic derecho para consultar conceptos.")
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
        'chkPoliza
        '
        Me.chkPoliza.Location = New System.Drawing.Point(8, 88)
        Me.chkPoliza.Name = "chkPoliza"
        Me.chkPoliza.Size = New System.Drawing.Size(96, 16)
        Me.chkPoliza.TabIndex = 22
        Me.chkPoliza.Text = "Exhibe póliza"
        Me.ToolTip1.SetToolTip(Me.chkPoliza, "Exhibe la póliza en pantalla, antes de imprimir")
        '
        'lblMsg
        '
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsg.Location = New System.Drawing.Point(526, 56)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(232, 53)
        Me.lblMsg.TabIndex = 42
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
        'AltaCtas
        '
        Me.AltaCtas.ImageIndex = 14
        Me.AltaCtas.Name = "AltaCtas"
        Me.AltaCtas.ToolTipText = "Alta de cuentas contables"
        '
        'ConConc
        '
        Me.ConConc.ImageIndex = 10
        Me.ConConc.Name = "ConConc"
        Me.ConConc.ToolTipText = "Consultar conceptos"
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblReg)
        Me.GroupBox1.Controls.Add(Me.lblHaber)
        Me.GroupBox1.Controls.Add(Me.lblDebe)
        Me.GroupBox1.Location = New System.Drawing.Point(640, 624)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 32)
        Me.GroupBox1.TabIndex = 60
        Me.GroupBox1.TabStop = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.ForeColor = System.Drawing.Color.Blue
        Me.lblReg.Location = New System.Drawing.Point(8, 8)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 38
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de movimientos")
        '
        'lblHaber
        '
        Me.lblHaber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHaber.ForeColor = System.Drawing.Color.Blue
        Me.lblHaber.Location = New System.Drawing.Point(144, 8)
        Me.lblHaber.Name = "lblHaber"
        Me.lblHaber.Size = New System.Drawing.Size(104, 16)
        Me.lblHaber.TabIndex = 1
        Me.lblHaber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblHaber, "Total haber")
        '
        'lblDebe
        '
        Me.lblDebe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebe.ForeColor = System.Drawing.Color.Blue
        Me.lblDebe.Location = New System.Drawing.Point(40, 8)
        Me.lblDebe.Name = "lblDebe"
        Me.lblDebe.Size = New System.Drawing.Size(104, 16)
        Me.lblDebe.TabIndex = 0
        Me.lblDebe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDebe, "Total debe")
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.Name = "ToolBarButton16"
        Me.ToolBarButton16.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'ConCtas
        '
        Me.ConCtas.ImageIndex = 9
        Me.ConCtas.Name = "ConCtas"
        Me.ConCtas.ToolTipText = "Consultar catálogo de cuentas"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.GroupBox2)
        Me.GroupBox7.Controls.Add(Me.lblDescPol)
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.dtpFecha)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(136, 112)
        Me.GroupBox7.TabIndex = 54
        Me.GroupBox7.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblFolio)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblMes)
        Me.GroupBox2.Controls.Add(Me.txtTip)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(120, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'lblFolio
        '
        Me.lblFolio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolio.ForeColor = System.Drawing.Color.Red
        Me.lblFolio.Location = New System.Drawing.Point(32, 24)
        Me.lblFolio.Name = "lblFolio"
        Me.lblFolio.Size = New System.Drawing.Size(48, 20)
        Me.lblFolio.TabIndex = 43
        Me.lblFolio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblFolio, "Folio de la póliza")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Póliza"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(80, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Mes"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Mes de captura")
        '
        'lblMes
        '
        Me.lblMes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMes.ForeColor = System.Drawing.Color.Red
        Me.lblMes.Location = New System.Drawing.Point(80, 24)
        Me.lblMes.Name = "lblMes"
        Me.lblMes.Size = New System.Drawing.Size(32, 20)
        Me.lblMes.TabIndex = 43
        Me.lblMes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblMes, "Mes autorizado")
        '
        'txtTip
        '
        Me.txtTip.ContextMenu = Me.cmnuTip
        Me.txtTip.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTip.Location = New System.Drawing.Point(8, 24)
        Me.txtTip.MaxLength = 2
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(24, 20)
        Me.txtTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTip, "Tipo de póliza. ")
        '
        'lblDescPol
        '
        Me.lblDescPol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescPol.ForeColor = System.Drawing.Color.Blue
        Me.lblDescPol.Location = New System.Drawing.Point(16, 56)
        Me.lblDescPol.Name = "lblDescPol"
        Me.lblDescPol.Size = New System.Drawing.Size(104, 16)
        Me.lblDescPol.TabIndex = 49
        Me.lblDescPol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescPol, "Descripción del tipo de póliza")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Fecha"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Fecha de la Póliza")
        '
        'dtpFecha
        '
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(16, 88)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecha.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFecha, "Fecha de la póliza")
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
        Me.imlToolBar.Images.SetKeyName(19, "Sat2.jpg")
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
        'Registrar
        '
        Me.Registrar.ImageIndex = 18
        Me.Registrar.Name = "Registrar"
        Me.Registrar.ToolTipText = "Solo grabar póliza"
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.Name = "ToolBarButton14"
        Me.ToolBarButton14.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'ConTipPol
        '
        Me.ConTipPol.ImageIndex = 16
        Me.ConTipPol.Name = "ConTipPol"
        Me.ConTipPol.ToolTipText = "Consultar pólizas"
        '
        'btbaSep2
        '
        Me.btbaSep2.Name = "btbaSep2"
        Me.btbaSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AltaTipPol
        '
        Me.AltaTipPol.Name = "AltaTipPol"
        Me.AltaTipPol.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(384, 632)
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.ToolBarButton12, Me.ConTipPol, Me.btbaSep2, Me.AltaTipPol, Me.btbaSep3, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton14, Me.ToolBarButton15, Me.ConCtas, Me.btbaSep4, Me.AltaCtas, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton16, Me.ToolBarButton17, Me.ConConc, Me.ToolBarButton20, Me.AltaConc, Me.ToolBarButton11, Me.BorrarConc, Me.ToolBarButton7, Me.CancMov, Me.ToolBarButton10, Me.ToolBarButton13, Me.ToolBarButton6, Me.ToolBarButton18, Me.ToolBarButton19, Me.Imprimir, Me.ToolBarButton8, Me.Registrar, Me.ToolBarButton9, Me.Cancelar, Me.ToolBarButton21, Me.Uuid})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(918, 28)
        Me.tbaPrincipal.TabIndex = 57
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
        'ToolBarButton17
        '
        Me.ToolBarButton17.Name = "ToolBarButton17"
        Me.ToolBarButton17.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        Me.Imprimir.ToolTipText = "Imprimir y registrar póliza"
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
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 17
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Nueva póliza"
        '
        'lblDif
        '
        Me.lblDif.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDif.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDif.Location = New System.Drawing.Point(8, 8)
        Me.lblDif.Name = "lblDif"
        Me.lblDif.Size = New System.Drawing.Size(104, 16)
        Me.lblDif.TabIndex = 0
        Me.lblDif.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDif, "Diferencia en la póliza")
        '
        'lblPol
        '
        Me.lblPol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPol.ForeColor = System.Drawing.Color.Blue
        Me.lblPol.Location = New System.Drawing.Point(118, 635)
        Me.lblPol.Name = "lblPol"
        Me.lblPol.Size = New System.Drawing.Size(112, 24)
        Me.lblPol.TabIndex = 68
        Me.lblPol.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.lblPol, "Mes de operación")
        '
        'lblE
        '
        Me.lblE.AutoSize = True
        Me.lblE.ForeColor = System.Drawing.Color.Red
        Me.lblE.Location = New System.Drawing.Point(883, 65)
        Me.lblE.Name = "lblE"
        Me.lblE.Size = New System.Drawing.Size(13, 13)
        Me.lblE.TabIndex = 190
        Me.lblE.Text = "e"
        Me.ToolTip1.SetToolTip(Me.lblE, "Enter")
        Me.lblE.Visible = False
        '
        'txtDes
        '
        Me.txtDes.ContextMenuStrip = Me.cmsConBanDes
        Me.txtDes.Location = New System.Drawing.Point(8, 61)
        Me.txtDes.MaxLength = 5
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(40, 20)
        Me.txtDes.TabIndex = 5
        Me.txtDes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDes, "Clic derecho para consultar destino")
        '
        'cmsConBanDes
        '
        Me.cmsConBanDes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8})
        Me.cmsConBanDes.Name = "cmsConBanSat"
        Me.cmsConBanDes.Size = New System.Drawing.Size(194, 136)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar Bancos"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem2.Text = "Consultar &Proveedores"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem5.Text = "Consultar &Clientes"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem6.Text = "&Alta de Bancos"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem7.Text = "Alta de &Proveedores"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem8.Text = "Alta de &Clientes"
        '
        'txtOri
        '
        Me.txtOri.ContextMenuStrip = Me.cmsConBanOri
        Me.txtOri.Location = New System.Drawing.Point(8, 25)
        Me.txtOri.MaxLength = 5
        Me.txtOri.Name = "txtOri"
        Me.txtOri.Size = New System.Drawing.Size(40, 20)
        Me.txtOri.TabIndex = 0
        Me.txtOri.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtOri, "Clic derecho para consultar origen")
        '
        'cmsConBanOri
        '
        Me.cmsConBanOri.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsBancosOrigen, Me.mnuAltaBancos})
        Me.cmsConBanOri.Name = "cmsConBanSat"
        Me.cmsConBanOri.Size = New System.Drawing.Size(167, 48)
        '
        'cmsBancosOrigen
        '
        Me.cmsBancosOrigen.Name = "cmsBancosOrigen"
        Me.cmsBancosOrigen.Size = New System.Drawing.Size(166, 22)
        Me.cmsBancosOrigen.Text = "&Consultar Bancos"
        '
        'mnuAltaBancos
        '
        Me.mnuAltaBancos.Name = "mnuAltaBancos"
        Me.mnuAltaBancos.Size = New System.Drawing.Size(166, 22)
        Me.mnuAltaBancos.Text = "&Alta de Bancos"
        '
        'txtCtaDes
        '
        Me.txtCtaDes.Location = New System.Drawing.Point(212, 61)
        Me.txtCtaDes.MaxLength = 80
        Me.txtCtaDes.Name = "txtCtaDes"
        Me.txtCtaDes.Size = New System.Drawing.Size(118, 20)
        Me.txtCtaDes.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtCtaDes, "Cuenta bancaria destino")
        '
        'txtCtaOri
        '
        Me.txtCtaOri.Location = New System.Drawing.Point(212, 25)
        Me.txtCtaOri.MaxLength = 80
        Me.txtCtaOri.Name = "txtCtaOri"
        Me.txtCtaOri.Size = New System.Drawing.Size(118, 20)
        Me.txtCtaOri.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCtaOri, "Ceunta bancaria origen")
        '
        'txtBanDesSat
        '
        Me.txtBanDesSat.ContextMenuStrip = Me.cmsConBanSatDes
        Me.txtBanDesSat.Location = New System.Drawing.Point(48, 61)
        Me.txtBanDesSat.MaxLength = 3
        Me.txtBanDesSat.Name = "txtBanDesSat"
        Me.txtBanDesSat.Size = New System.Drawing.Size(30, 20)
        Me.txtBanDesSat.TabIndex = 6
        Me.txtBanDesSat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtBanDesSat, "Clic derecho para consultar bancos SAT")
        '
        'cmsConBanSatDes
        '
        Me.cmsConBanSatDes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsBancosSatDes})
        Me.cmsConBanSatDes.Name = "cmsConBanSat"
        Me.cmsConBanSatDes.Size = New System.Drawing.Size(191, 26)
        '
        'cmsBancosSatDes
        '
        Me.cmsBancosSatDes.Name = "cmsBancosSatDes"
        Me.cmsBancosSatDes.Size = New System.Drawing.Size(190, 22)
        Me.cmsBancosSatDes.Text = "&Consultar Bancos SAT"
        '
        'txtBanOriSat
        '
        Me.txtBanOriSat.Location = New System.Drawing.Point(48, 25)
        Me.txtBanOriSat.MaxLength = 3
        Me.txtBanOriSat.Name = "txtBanOriSat"
        Me.txtBanOriSat.Size = New System.Drawing.Size(30, 20)
        Me.txtBanOriSat.TabIndex = 1
        Me.txtBanOriSat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtBanOriSat, "Clic derecho para consultar bancos SAT")
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(426, 45)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(22, 16)
        Me.Label24.TabIndex = 189
        Me.Label24.Text = "Fp"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label24, "Forma de pago")
        '
        'txtMetPag
        '
        Me.txtMetPag.ContextMenuStrip = Me.cmnuMetPag
        Me.txtMetPag.Location = New System.Drawing.Point(426, 61)
        Me.txtMetPag.MaxLength = 2
        Me.txtMetPag.Name = "txtMetPag"
        Me.txtMetPag.Size = New System.Drawing.Size(22, 20)
        Me.txtMetPag.TabIndex = 10
        Me.txtMetPag.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMetPag, "Clic derecho para consultar catálogo de formas de pago SAT")
        '
        'cmnuMetPag
        '
        Me.cmnuMetPag.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarCatálogoMétodosDePagoSATToolStripMenuItem})
        Me.cmnuMetPag.Name = "cmnuMetPag"
        Me.cmnuMetPag.Size = New System.Drawing.Size(285, 26)
        '
        'ConsultarCatálogoMétodosDePagoSATToolStripMenuItem
        '
        Me.ConsultarCatálogoMétodosDePagoSATToolStripMenuItem.Name = "ConsultarCatálogoMétodosDePagoSATToolStripMenuItem"
        Me.ConsultarCatálogoMétodosDePagoSATToolStripMenuItem.Size = New System.Drawing.Size(284, 22)
        Me.ConsultarCatálogoMétodosDePagoSATToolStripMenuItem.Text = "&Consultar catálogo formas de pago SAT"
        '
        'txtTc
        '
        Me.txtTc.Location = New System.Drawing.Point(365, 61)
        Me.txtTc.MaxLength = 12
        Me.txtTc.Name = "txtTc"
        Me.txtTc.Size = New System.Drawing.Size(61, 20)
        Me.txtTc.TabIndex = 9
        Me.txtTc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTc, "Tipo de cambio")
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(365, 45)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(61, 16)
        Me.Label23.TabIndex = 186
        Me.Label23.Text = "Tip/Camb"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label23, "Tipo de cambio")
        '
        'txtMon
        '
        Me.txtMon.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMon.Location = New System.Drawing.Point(330, 61)
        Me.txtMon.MaxLength = 3
        Me.txtMon.Name = "txtMon"
        Me.txtMon.Size = New System.Drawing.Size(35, 20)
        Me.txtMon.TabIndex = 8
        Me.txtMon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMon, "Clic derecho para consultar catálogo de monedas SAT")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(330, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(35, 16)
        Me.Label18.TabIndex = 184
        Me.Label18.Text = "Mon"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label18, "Moneda")
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Blue
        Me.Label25.Location = New System.Drawing.Point(8, 45)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(40, 16)
        Me.Label25.TabIndex = 180
        Me.Label25.Text = "Destino"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label25, "Destino")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(8, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(40, 16)
        Me.Label22.TabIndex = 177
        Me.Label22.Text = "Origen"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label22, "Origen")
        '
        'txtUuid
        '
        Me.txtUuid.ContextMenuStrip = Me.cmsConsFolFis
        Me.txtUuid.Location = New System.Drawing.Point(648, 61)
        Me.txtUuid.MaxLength = 36
        Me.txtUuid.Name = "txtUuid"
        Me.txtUuid.Size = New System.Drawing.Size(232, 20)
        Me.txtUuid.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtUuid, "Clic derecho para consultar Folio Fiscal UUID_CFDI")
        '
        'cmsConsFolFis
        '
        Me.cmsConsFolFis.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarFolioFiscalUUIDCFDIToolStripMenuItem})
        Me.cmsConsFolFis.Name = "cmsConsFolFis"
        Me.cmsConsFolFis.Size = New System.Drawing.Size(243, 26)
        '
        'ConsultarFolioFiscalUUIDCFDIToolStripMenuItem
        '
        Me.ConsultarFolioFiscalUUIDCFDIToolStripMenuItem.Name = "ConsultarFolioFiscalUUIDCFDIToolStripMenuItem"
        Me.ConsultarFolioFiscalUUIDCFDIToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ConsultarFolioFiscalUUIDCFDIToolStripMenuItem.Text = "&Consultar folio fiscal UUID_CFDI"
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(648, 45)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(232, 16)
        Me.Label12.TabIndex = 101
        Me.Label12.Text = "Folio Fiscal  UUID_CFDI"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Folio Fiscal UUID_CFDI")
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(426, 9)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(454, 16)
        Me.Label21.TabIndex = 100
        Me.Label21.Text = "Nombre del beneficiario"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label21, "Nombre del beneficiario")
        '
        'lblRfcBenef
        '
        Me.lblRfcBenef.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRfcBenef.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRfcBenef.Location = New System.Drawing.Point(330, 9)
        Me.lblRfcBenef.Name = "lblRfcBenef"
        Me.lblRfcBenef.Size = New System.Drawing.Size(96, 16)
        Me.lblRfcBenef.TabIndex = 99
        Me.lblRfcBenef.Text = "Rfc del beneficiario"
        Me.lblRfcBenef.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblRfcBenef, "Rfc del beneficiario")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(212, 45)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(118, 16)
        Me.Label20.TabIndex = 98
        Me.Label20.Text = "Cuenta bancaria destino"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "Cuenta bancaria destino")
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(212, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(118, 16)
        Me.Label19.TabIndex = 96
        Me.Label19.Text = "Cuenta bancaria origen"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label19, "Cuenta bancaria origen")
        '
        'lblNomBanDes
        '
        Me.lblNomBanDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomBanDes.Location = New System.Drawing.Point(78, 61)
        Me.lblNomBanDes.Name = "lblNomBanDes"
        Me.lblNomBanDes.Size = New System.Drawing.Size(134, 20)
        Me.lblNomBanDes.TabIndex = 95
        Me.lblNomBanDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNomBanDes, "Nombre del banco destino SAT")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(78, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(134, 16)
        Me.Label16.TabIndex = 93
        Me.Label16.Text = "Banco destino Sat"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Clave de banco destino Sat")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(48, 45)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(30, 16)
        Me.Label17.TabIndex = 92
        Me.Label17.Text = "Sat"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Banco destino Sat")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(78, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(134, 16)
        Me.Label9.TabIndex = 91
        Me.Label9.Text = "Banco origen Sat"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label9, "Clave de banco origen Sat")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(48, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(30, 16)
        Me.Label15.TabIndex = 90
        Me.Label15.Text = "Sat"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Banco origen Sat")
        '
        'txtNomBenef
        '
        Me.txtNomBenef.Location = New System.Drawing.Point(426, 25)
        Me.txtNomBenef.MaxLength = 80
        Me.txtNomBenef.Name = "txtNomBenef"
        Me.txtNomBenef.Size = New System.Drawing.Size(454, 20)
        Me.txtNomBenef.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtNomBenef, "Nombre del beneficiario")
        '
        'txtRfcBenef
        '
        Me.txtRfcBenef.ContextMenuStrip = Me.cmsConRfc
        Me.txtRfcBenef.Location = New System.Drawing.Point(330, 25)
        Me.txtRfcBenef.MaxLength = 13
        Me.txtRfcBenef.Name = "txtRfcBenef"
        Me.txtRfcBenef.Size = New System.Drawing.Size(96, 20)
        Me.txtRfcBenef.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtRfcBenef, "Clic derecho para consultar Rfc")
        '
        'cmsConRfc
        '
        Me.cmsConRfc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem14, Me.ToolStripMenuItem15})
        Me.cmsConRfc.Name = "cmsConBanSat"
        Me.cmsConRfc.Size = New System.Drawing.Size(194, 92)
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem11.Text = "Consultar &Proveedores"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem12.Text = "Consultar &Clientes"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem14.Text = "Alta de &Proveedores"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem15.Text = "Alta de &Clientes"
        '
        'lblNomBanOri
        '
        Me.lblNomBanOri.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomBanOri.Location = New System.Drawing.Point(78, 25)
        Me.lblNomBanOri.Name = "lblNomBanOri"
        Me.lblNomBanOri.Size = New System.Drawing.Size(134, 20)
        Me.lblNomBanOri.TabIndex = 84
        Me.lblNomBanOri.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNomBanOri, "Nombre del banco origen SAT")
        '
        'cmsConBanSat
        '
        Me.cmsConBanSat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsBancosSat})
        Me.cmsConBanSat.Name = "cmsConBanSat"
        Me.cmsConBanSat.Size = New System.Drawing.Size(191, 26)
        '
        'cmsBancosSat
        '
        Me.cmsBancosSat.Name = "cmsBancosSat"
        Me.cmsBancosSat.Size = New System.Drawing.Size(190, 22)
        Me.cmsBancosSat.Text = "&Consultar Bancos SAT"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblDif)
        Me.GroupBox5.Location = New System.Drawing.Point(520, 624)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(120, 32)
        Me.GroupBox5.TabIndex = 65
        Me.GroupBox5.TabStop = False
        '
        'PicLogoF
        '
        Me.PicLogoF.Location = New System.Drawing.Point(128, 632)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 59
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(236, 627)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(142, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 66
        Me.PictureBox1.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Location = New System.Drawing.Point(16, 597)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 58
        Me.PicLogo.TabStop = False
        '
        'fraCamposSat
        '
        Me.fraCamposSat.Controls.Add(Me.lblE)
        Me.fraCamposSat.Controls.Add(Me.txtDes)
        Me.fraCamposSat.Controls.Add(Me.txtOri)
        Me.fraCamposSat.Controls.Add(Me.txtCtaDes)
        Me.fraCamposSat.Controls.Add(Me.txtCtaOri)
        Me.fraCamposSat.Controls.Add(Me.txtBanDesSat)
        Me.fraCamposSat.Controls.Add(Me.txtBanOriSat)
        Me.fraCamposSat.Controls.Add(Me.Label24)
        Me.fraCamposSat.Controls.Add(Me.GroupBox8)
        Me.fraCamposSat.Controls.Add(Me.txtMetPag)
        Me.fraCamposSat.Controls.Add(Me.txtTc)
        Me.fraCamposSat.Controls.Add(Me.Label23)
        Me.fraCamposSat.Controls.Add(Me.txtMon)
        Me.fraCamposSat.Controls.Add(Me.Label18)
        Me.fraCamposSat.Controls.Add(Me.Label25)
        Me.fraCamposSat.Controls.Add(Me.Label22)
        Me.fraCamposSat.Controls.Add(Me.txtUuid)
        Me.fraCamposSat.Controls.Add(Me.Label12)
        Me.fraCamposSat.Controls.Add(Me.Label21)
        Me.fraCamposSat.Controls.Add(Me.lblRfcBenef)
        Me.fraCamposSat.Controls.Add(Me.Label20)
        Me.fraCamposSat.Controls.Add(Me.Label19)
        Me.fraCamposSat.Controls.Add(Me.lblNomBanDes)
        Me.fraCamposSat.Controls.Add(Me.Label16)
        Me.fraCamposSat.Controls.Add(Me.Label17)
        Me.fraCamposSat.Controls.Add(Me.Label9)
        Me.fraCamposSat.Controls.Add(Me.Label15)
        Me.fraCamposSat.Controls.Add(Me.txtNomBenef)
        Me.fraCamposSat.Controls.Add(Me.txtRfcBenef)
        Me.fraCamposSat.Controls.Add(Me.lblNomBanOri)
        Me.fraCamposSat.Location = New System.Drawing.Point(8, 150)
        Me.fraCamposSat.Name = "fraCamposSat"
        Me.fraCamposSat.Size = New System.Drawing.Size(903, 89)
        Me.fraCamposSat.TabIndex = 69
        Me.fraCamposSat.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label26)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Location = New System.Drawing.Point(451, 46)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(194, 40)
        Me.GroupBox8.TabIndex = 174
        Me.GroupBox8.TabStop = False
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.Color.Red
        Me.Label26.Location = New System.Drawing.Point(3, 22)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(190, 13)
        Me.Label26.TabIndex = 106
        Me.Label26.Text = "pólizas de: Cheques, Transf y Comp"
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(3, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(190, 13)
        Me.Label14.TabIndex = 105
        Me.Label14.Text = "Campos requeridos por el SAT para"
        '
        'ToolBarButton21
        '
        Me.ToolBarButton21.Name = "ToolBarButton21"
        Me.ToolBarButton21.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Uuid
        '
        Me.Uuid.ImageIndex = 19
        Me.Uuid.Name = "Uuid"
        Me.Uuid.ToolTipText = "Modificar Uuid"
        '
        'frmCnt_ManModPol
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(918, 668)
        Me.Controls.Add(Me.lblPol)
        Me.Controls.Add(Me.fraCamposSat)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblSub2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lblSub1)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_ManModPol"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Modificar Pólizas"
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.cmnuConcPol.ResumeLayout(False)
        Me.fraCta.ResumeLayout(False)
        Me.fraCta.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.cmsConBanDes.ResumeLayout(False)
        Me.cmsConBanOri.ResumeLayout(False)
        Me.cmsConBanSatDes.ResumeLayout(False)
        Me.cmnuMetPag.ResumeLayout(False)
        Me.cmsConsFolFis.ResumeLayout(False)
        Me.cmsConRfc.ResumeLayout(False)
        Me.cmsConBanSat.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCamposSat.ResumeLayout(False)
        Me.fraCamposSat.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
