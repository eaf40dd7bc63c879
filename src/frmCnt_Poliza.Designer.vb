Namespace TeldeLio
Partial Public Class frmCnt_Poliza
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_Poliza))
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.cmnuTip = New System.Windows.Forms.ContextMenu
        Me.cmnuConTipPol = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mncModPol = New System.Windows.Forms.MenuItem
        Me.mncBorPol = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mncModMes = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuAltConPol = New System.Windows.Forms.MenuItem
        Me.mncDupPol = New System.Windows.Forms.MenuItem
        Me.mncPolPro = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuGenPolVtaDia = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuGenPolCtoVta = New System.Windows.Forms.MenuItem
        Me.mnuGenPolCom = New System.Windows.Forms.MenuItem
        Me.mnuGenPolFac = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuGenPolDep = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnImpTxt = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker
        Me.chkPoliza = New System.Windows.Forms.CheckBox
        Me.lblMes = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtConcPol = New System.Windows.Forms.TextBox
        Me.cmsConConcPol = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConConcPol = New System.Windows.Forms.ToolStripMenuItem
        Me.chkDepA = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtRef = New System.Windows.Forms.TextBox
        Me.lblMayor = New System.Windows.Forms.Label
        Me.fraCta = New System.Windows.Forms.GroupBox
        Me.cmbCta = New System.Windows.Forms.ComboBox
        Me.cmnuCatCta = New System.Windows.Forms.ContextMenu
        Me.mnuConCatCta = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.cmnuBalComp = New System.Windows.Forms.MenuItem
        Me.cmnuUnaPol = New System.Windows.Forms.MenuItem
        Me.cmnuRelAux = New System.Windows.Forms.MenuItem
        Me.cmnuMovCta = New System.Windows.Forms.MenuItem
        Me.mnuAuxTodCat = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCc1 = New System.Windows.Forms.TextBox
        Me.txtCc4 = New System.Windows.Forms.TextBox
        Me.txtCc3 = New System.Windows.Forms.TextBox
        Me.txtCc2 = New System.Windows.Forms.TextBox
        Me.txtDebe = New System.Windows.Forms.TextBox
        Me.txtHaber = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblDesc = New System.Windows.Forms.Label
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.txtConc = New System.Windows.Forms.TextBox
        Me.cmsConConcMov = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConConcMov = New System.Windows.Forms.ToolStripMenuItem
        Me.btnModificar = New System.Windows.Forms.Button
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblSub2 = New System.Windows.Forms.Label
        Me.lblSub1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.grdPrv = New System.Windows.Forms.DataGrid
        Me.lblHaber = New System.Windows.Forms.Label
        Me.lblDebe = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblFolio = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.lblDif = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbPer = New System.Windows.Forms.ComboBox
        Me.txtUuid = New System.Windows.Forms.TextBox
        Me.cmsConsFolFis = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarFolioFiscalUUIDCFDIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lblRfcBenef = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtNomBenef = New System.Windows.Forms.TextBox
        Me.txtRfcBenef = New System.Windows.Forms.TextBox
        Me.cmsConRfc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtMon = New System.Windows.Forms.TextBox
        Me.cmnuCatMon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtTc = New System.Windows.Forms.TextBox
        Me.txtMetPag = New System.Windows.Forms.TextBox
        Me.cmnuMetPag = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCatálogoMétodosDePagoSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtBanOriSat = New System.Windows.Forms.TextBox
        Me.cmsConBanSatOri = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.lblNomBanDes = New System.Windows.Forms.Label
        Me.lblNomBanOri = New System.Windows.Forms.Label
        Me.txtBanDesSat = New System.Windows.Forms.TextBox
        Me.cmsConBanSatDes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        Me.txtCtaOri = New System.Windows.Forms.TextBox
        Me.cmsConBanOri = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsBancosOrigen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAltaBancos = New System.Windows.Forms.ToolStripMenuItem
        Me.txtCtaDes = New System.Windows.Forms.TextBox
        Me.txtOri = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.cmsConBanDes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.lblE = New System.Windows.Forms.Label
        Me.cmsConPrv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConPrv = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAltPrv = New System.Windows.Forms.ToolStripMenuItem
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ConTipPol = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.AltaTipPol = New System.Windows.Forms.ToolBarButton
        Me.btbaSep2 = New System.Windows.Forms.ToolBarButton
        Me.ConCtas = New System.Windows.Forms.ToolBarButton
        Me.btbaSep3 = New System.Windows.Forms.ToolBarButton
        Me.AltaCtas = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.ConConc = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.AltaConc = New System.Windows.Forms.ToolBarButton
        Me.btbaSep4 = New System.Windows.Forms.ToolBarButton
        Me.BorrarConc = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton17 = New System.Windows.Forms.ToolBarButton
        Me.Registrar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton
        Me.CancMov = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton20 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton19 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton21 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.CtaAjuste = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.DiotPagos = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.DiotCompra = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton18 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton22 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton44 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton23 = New System.Windows.Forms.ToolBarButton
        Me.BalComp = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton46 = New System.Windows.Forms.ToolBarButton
        Me.UnaPol = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton48 = New System.Windows.Forms.ToolBarButton
        Me.RelAux = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton50 = New System.Windows.Forms.ToolBarButton
        Me.MovCta = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton45 = New System.Windows.Forms.ToolBarButton
        Me.AuxTodCat = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton24 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton25 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton26 = New System.Windows.Forms.ToolBarButton
        Me.VerifXml = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton27 = New System.Windows.Forms.ToolBarButton
        Me.Uuid = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.fraPeriodo = New System.Windows.Forms.GroupBox
        Me.fraCamposSat = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.PicLogoF = New System.Windows.Forms.PictureBox
        Me.cmnConBanSatDes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Cuenta = New DataGridTextBoxColumnNoActiveCell
        Me.Descripcion = New DataGridTextBoxColumnNoActiveCell
        Me.Concepto = New DataGridTextBoxColumnNoActiveCell
        Me.Debe = New DataGridTextBoxColumnNoActiveCell
        Me.Haber = New DataGridTextBoxColumnNoActiveCell
        Me.Referencia = New DataGridTextBoxColumnNoActiveCell
        Me.UuidCdx = New DataGridTextBoxColumnNoActiveCell
        Me.RfcCdx = New DataGridTextBoxColumnNoActiveCell
        Me.aTcCdx = New DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3.SuspendLayout()
        Me.cmsConConcPol.SuspendLayout()
        Me.fraCta.SuspendLayout()
        Me.cmsConConcMov.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConsFolFis.SuspendLayout()
        Me.cmsConRfc.SuspendLayout()
        Me.cmnuCatMon.SuspendLayout()
        Me.cmnuMetPag.SuspendLayout()
        Me.cmsConBanSatOri.SuspendLayout()
        Me.cmsConBanSatDes.SuspendLayout()
        Me.cmsConBanOri.SuspendLayout()
        Me.cmsConBanDes.SuspendLayout()
        Me.cmsConPrv.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.fraPeriodo.SuspendLayout()
        Me.fraCamposSat.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnConBanSatDes.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.ToolTip1.SetToolTip(Me.txtTip, "Tipo de póliza.  Clic derecho para consultar tipos de póliza")
        '
        'cmnuTip
        '
        Me.cmnuTip.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConTipPol, Me.MenuItem1, Me.mncModPol, Me.mncBorPol, Me.MenuItem2, Me.mncModMes, Me.MenuItem3, Me.mnuAltConPol, Me.mncDupPol, Me.mncPolPro, Me.MenuItem5, Me.MenuItem4})
        '
        'cmnuConTipPol
        '
        Me.cmnuConTipPol.Index = 0
        Me.cmnuConTipPol.Text = "&Consultar tipos de póliza"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mncModPol
        '
        Me.mncModPol.Index = 2
        Me.mncModPol.Text = "&Modificar pólizas"
        '
        'mncBorPol
        '
        Me.mncBorPol.Index = 3
        Me.mncBorPol.Text = "C&ancelar pólizas"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'mncModMes
        '
        Me.mncModMes.Index = 5
        Me.mncModMes.Text = "Modificar m&es"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "-"
        '
        'mnuAltConPol
        '
        Me.mnuAltConPol.Index = 7
        Me.mnuAltConPol.Text = "Consultar p&ólizas"
        '
        'mncDupPol
        '
        Me.mncDupPol.Index = 8
        Me.mncDupPol.Text = "&Duplicar póliza"
        '
        'mncPolPro
        '
        Me.mncPolPro.Index = 9
        Me.mncPolPro.Text = "Consultar pólizas &prototipo"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 10
        Me.MenuItem5.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 11
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGenPolVtaDia, Me.MenuItem6, Me.mnuGenPolCtoVta, Me.mnuGenPolCom, Me.mnuGenPolFac, Me.MenuItem9, Me.mnuGenPolDep, Me.MenuItem10, Me.mnImpTxt, Me.MenuItem12})
        Me.MenuItem4.Text = "&Generar póliza automática de"
        '
        'mnuGenPolVtaDia
        '
        Me.mnuGenPolVtaDia.Index = 0
        Me.mnuGenPolVtaDia.Text = "&Venta diaria  (Puntos de venta)"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
        '
        'mnuGenPolCtoVta
        '
        Me.mnuGenPolCtoVta.Index = 2
        Me.mnuGenPolCtoVta.Text = "&Costo de Venta  (Inventarios)"
        '
        'mnuGenPolCom
        '
        Me.mnuGenPolCom.Index = 3
        Me.mnuGenPolCom.Text = "C&ompra diaria (Compras)"
        '
        'mnuGenPolFac
        '
        Me.mnuGenPolFac.Index = 4
        Me.mnuGenPolFac.Text = "&Facturación diaria (Facturación)"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 5
        Me.MenuItem9.Text = "-"
        '
        'mnuGenPolDep
        '
        Me.mnuGenPolDep.Index = 6
        Me.mnuGenPolDep.Text = "&Depreciación (Activos Fijos)"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 7
        Me.MenuItem10.Text = "-"
        '
        'mnImpTxt
        '
        Me.mnImpTxt.Index = 8
        Me.mnImpTxt.Text = "Importar archivo de pólizas "
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 9
        Me.MenuItem12.Text = "-"
        '
        'dtpFecha
        '
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(28, 88)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecha.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFecha, "Fecha de la póliza")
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtConcPol)
        Me.GroupBox3.Controls.Add(Me.chkDepA)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtRef)
        Me.GroupBox3.Controls.Add(Me.lblMayor)
        Me.GroupBox3.Controls.Add(Me.fraCta)
        Me.GroupBox3.Controls.Add(Me.btnBorrar)
        Me.GroupBox3.Controls.Add(Me.txtConc)
        Me.GroupBox3.Controls.Add(Me.btnModificar)
        Me.GroupBox3.Controls.Add(Me.chkPoliza)
        Me.GroupBox3.Controls.Add(Me.lblMsg)
        Me.GroupBox3.Location = New System.Drawing.Point(144, 32)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(768, 112)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'txtConcPol
        '
        Me.txtConcPol.ContextMenuStrip = Me.cmsConConcPol
        Me.txtConcPol.Location = New System.Drawing.Point(184, 56)
        Me.txtConcPol.MaxLength = 150
        Me.txtConcPol.Name = "txtConcPol"
        Me.txtConcPol.Size = New System.Drawing.Size(336, 20)
        Me.txtConcPol.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtConcPol, "Descripción de la póliza. Clic derecho para consultar conceptos.")
        '
        'cmsConConcPol
        '
        Me.cmsConConcPol.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConConcPol})
        Me.cmsConConcPol.Name = "ContextMenuStrip1"
        Me.cmsConConcPol.Size = New System.Drawing.Size(186, 26)
        '
        'ConConcPol
        '
        Me.ConConcPol.Name = "ConConcPol"
        Me.ConConcPol.Size = New System.Drawing.Size(185, 22)
        Me.ConConcPol.Text = "&Consultar Conceptos"
        '
        'chkDepA
        '
        Me.chkDepA.Location = New System.Drawing.Point(8, 71)
        Me.chkDepA.Name = "chkDepA"
        Me.chkDepA.Size = New System.Drawing.Size(96, 16)
        Me.chkDepA.TabIndex = 50
        Me.chkDepA.Text = "Depreciación"
        Me.ToolTip1.SetToolTip(Me.chkDepA, "Depreciación anual")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(112, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 53
        Me.Label8.Text = "Referencia"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Número de cheque o documento.  Se utiliza para conciliar bancos.")
        '
        'txtRef
        '
        Me.txtRef.Location = New System.Drawing.Point(112, 88)
        Me.txtRef.MaxLength = 8
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(64, 20)
        Me.txtRef.TabIndex = 70
        Me.txtRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtRef, "Número de cheque o documento.  Se utiliza para conciliar bancos.")
        '
        'lblMayor
        '
        Me.lblMayor.AutoSize = True
        Me.lblMayor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMayor.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblMayor.Location = New System.Drawing.Point(530, 58)
        Me.lblMayor.Name = "lblMayor"
        Me.lblMayor.Size = New System.Drawing.Size(57, 13)
        Me.lblMayor.TabIndex = 50
        Me.lblMayor.Text = "BANCOS"
        Me.lblMayor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMayor, "Cuenta de Mayor")
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.cmbCta)
        Me.fraCta.Controls.Add(Me.Label7)
        Me.fraCta.Controls.Add(Me.Label6)
        Me.fraCta.Controls.Add(Me.Label5)
        Me.fraCta.Controls.Add(Me.txtCc1)
        Me.fraCta.Controls.Add(Me.txtCc4)
        Me.fraCta.Controls.Add(Me.txtCc3)
        Me.fraCta.Controls.Add(Me.txtCc2)
        Me.fraCta.Controls.Add(Me.txtDebe)
        Me.fraCta.Controls.Add(Me.txtHaber)
        Me.fraCta.Controls.Add(Me.Label4)
        Me.fraCta.Controls.Add(Me.lblDesc)
        Me.fraCta.Location = New System.Drawing.Point(40, 8)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(688, 48)
        Me.fraCta.TabIndex = 1
        Me.fraCta.TabStop = False
        '
        'cmbCta
        '
        Me.cmbCta.ContextMenu = Me.cmnuCatCta
        Me.cmbCta.Location = New System.Drawing.Point(144, 24)
        Me.cmbCta.MaxDropDownItems = 30
        Me.cmbCta.Name = "cmbCta"
        Me.cmbCta.Size = New System.Drawing.Size(336, 21)
        Me.cmbCta.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.cmbCta, "Seleecione la cuenta contable.  Clic derecho para consultar cuentas.")
        Me.cmbCta.Visible = False
        '
        'cmnuCatCta
        '
        Me.cmnuCatCta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCatCta, Me.MenuItem7, Me.cmnuBalComp, Me.cmnuUnaPol, Me.cmnuRelAux, Me.cmnuMovCta, Me.mnuAuxTodCat, Me.MenuItem8})
        '
        'mnuConCatCta
        '
        Me.mnuConCatCta.Index = 0
        Me.mnuConCatCta.Text = "&Consultar catálogo de cuentas"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.Text = "-"
        '
        'cmnuBalComp
        '
        Me.cmnuBalComp.Index = 2
        Me.cmnuBalComp.Text = "Imprimir &Balanza de comprobación"
        '
        'cmnuUnaPol
        '
        Me.cmnuUnaPol.Index = 3
        Me.cmnuUnaPol.Text = "Imprimir &Una sola póliza"
        '
        'cmnuRelAux
        '
        Me.cmnuRelAux.Index = 4
        Me.cmnuRelAux.Text = "Imprimir &Relación de auxiliares"
        '
        'cmnuMovCta
        '
        Me.cmnuMovCta.Index = 5
        Me.cmnuMovCta.Text = "Imprimir &Movimientos por cuenta"
        '
        'mnuAuxTodCat
        '
        Me.mnuAuxTodCat.Index = 6
        Me.mnuAuxTodCat.Text = "Imprimir &Auxiliares todo el catálogo"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "-"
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
        Me.Label5.Text = "Descripción de cuenta contable"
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
        'txtDebe
        '
        Me.txtDebe.Location = New System.Drawing.Point(488, 24)
        Me.txtDebe.MaxLength = 14
        Me.txtDebe.Name = "txtDebe"
        Me.txtDebe.Size = New System.Drawing.Size(96, 20)
        Me.txtDebe.TabIndex = 6
        Me.txtDebe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDebe, "Debe")
        '
        'txtHaber
        '
        Me.txtHaber.Location = New System.Drawing.Point(584, 24)
        Me.txtHaber.MaxLength = 14
        Me.txtHaber.Name = "txtHaber"
        Me.txtHaber.Size = New System.Drawing.Size(96, 20)
        Me.txtHaber.TabIndex = 7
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
        Me.txtConc.ContextMenuStrip = Me.cmsConConcMov
        Me.txtConc.Location = New System.Drawing.Point(184, 76)
        Me.txtConc.MaxLength = 150
        Me.txtConc.Multiline = True
        Me.txtConc.Name = "txtConc"
        Me.txtConc.Size = New System.Drawing.Size(336, 32)
        Me.txtConc.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtConc, "Descripción del movimiento. Clic derecho para consultar conceptos.")
        '
        'cmsConConcMov
        '
        Me.cmsConConcMov.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConConcMov})
        Me.cmsConConcMov.Name = "cmsConConcMov"
        Me.cmsConConcMov.Size = New System.Drawing.Size(186, 26)
        '
        'ConConcMov
        '
        Me.ConConcMov.Name = "ConConcMov"
        Me.ConConcMov.Size = New System.Drawing.Size(185, 22)
        Me.ConConcMov.Text = "&Consultar Conceptos"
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
        'lblMsg
        '
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsg.Location = New System.Drawing.Point(528, 56)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(232, 48)
        Me.lblMsg.TabIndex = 42
        '
        'lblSub2
        '
        Me.lblSub2.AutoSize = True
        Me.lblSub2.ForeColor = System.Drawing.Color.Green
        Me.lblSub2.Location = New System.Drawing.Point(674, 118)
        Me.lblSub2.Name = "lblSub2"
        Me.lblSub2.Size = New System.Drawing.Size(59, 13)
        Me.lblSub2.TabIndex = 52
        Me.lblSub2.Text = "BANAMEX"
        Me.lblSub2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub2, "Sub Cuenta 2")
        '
        'lblSub1
        '
        Me.lblSub1.AutoSize = True
        Me.lblSub1.ForeColor = System.Drawing.Color.Blue
        Me.lblSub1.Location = New System.Drawing.Point(674, 103)
        Me.lblSub1.Name = "lblSub1"
        Me.lblSub1.Size = New System.Drawing.Size(111, 13)
        Me.lblSub1.TabIndex = 51
        Me.lblSub1.Text = "MONEDA NACIONAL"
        Me.lblSub1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub1, "Sub Cuenta 1")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(28, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Fecha"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Fecha de la Póliza")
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
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdCdx)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 241)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(904, 367)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionBackColor = System.Drawing.Color.Orange
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "Aplicación  Contable"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(888, 345)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Click o doble click en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cuenta, Me.Descripcion, Me.Concepto, Me.Debe, Me.Haber, Me.Referencia, Me.UuidCdx, Me.RfcCdx, Me.aTcCdx})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblGrid"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'grdPrv
        '
        Me.grdPrv.CaptionForeColor = System.Drawing.Color.White
        Me.grdPrv.DataMember = ""
        Me.grdPrv.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPrv.Location = New System.Drawing.Point(116, 618)
        Me.grdPrv.Name = "grdPrv"
        Me.grdPrv.ReadOnly = True
        Me.grdPrv.Size = New System.Drawing.Size(13, 22)
        Me.grdPrv.TabIndex = 58
        Me.grdPrv.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdPrv.Visible = False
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
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(334, 622)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 53
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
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
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 651)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(918, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 148
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 16)
        Me.Label9.TabIndex = 171
        Me.Label9.Text = "Mes virtual"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label9, "Capturar pólizas del mes virtual")
        '
        'cmbPer
        '
        Me.cmbPer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPer.FormattingEnabled = True
        Me.cmbPer.Items.AddRange(New Object() {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"})
        Me.cmbPer.Location = New System.Drawing.Point(8, 24)
        Me.cmbPer.Name = "cmbPer"
        Me.cmbPer.Size = New System.Drawing.Size(85, 21)
        Me.cmbPer.TabIndex = 170
        Me.ToolTip1.SetToolTip(Me.cmbPer, "Capturar pólizas del mes virtual")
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
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(78, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(134, 16)
        Me.Label10.TabIndex = 91
        Me.Label10.Text = "Banco origen Sat"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Clave de banco origen Sat")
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
        'txtMon
        '
        Me.txtMon.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMon.ContextMenuStrip = Me.cmnuCatMon
        Me.txtMon.Location = New System.Drawing.Point(330, 61)
        Me.txtMon.MaxLength = 3
        Me.txtMon.Name = "txtMon"
        Me.txtMon.Size = New System.Drawing.Size(35, 20)
        Me.txtMon.TabIndex = 8
        Me.txtMon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMon, "Clic derecho para consultar catálogo de monedas SAT")
        '
        'cmnuCatMon
        '
        Me.cmnuCatMon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem})
        Me.cmnuCatMon.Name = "cmnuCatMon"
        Me.cmnuCatMon.Size = New System.Drawing.Size(266, 26)
        '
        'ConsultarCatalogoDeMonedasSATToolStripMenuItem
        '
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem.Name = "ConsultarCatalogoDeMonedasSATToolStripMenuItem"
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ConsultarCatalogoDeMonedasSATToolStripMenuItem.Text = "&Consultar catálogo de monedas SAT"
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
        Me.cmnuMetPag.Size = New System.Drawing.Size(284, 26)
        '
        'ConsultarCatálogoMétodosDePagoSATToolStripMenuItem
        '
        Me.ConsultarCatálogoMétodosDePagoSATToolStripMenuItem.Name = "ConsultarCatálogoMétodosDePagoSATToolStripMenuItem"
        Me.ConsultarCatálogoMétodosDePagoSATToolStripMenuItem.Size = New System.Drawing.Size(283, 22)
        Me.ConsultarCatálogoMétodosDePagoSATToolStripMenuItem.Text = "&Consultar catálogo formas de pago SAT"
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
        'txtBanOriSat
        '
        Me.txtBanOriSat.ContextMenuStrip = Me.cmsConBanSatOri
        Me.txtBanOriSat.Location = New System.Drawing.Point(48, 25)
        Me.txtBanOriSat.MaxLength = 3
        Me.txtBanOriSat.Name = "txtBanOriSat"
        Me.txtBanOriSat.Size = New System.Drawing.Size(30, 20)
        Me.txtBanOriSat.TabIndex = 1
        Me.txtBanOriSat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtBanOriSat, "Clic derecho para consultar bancos SAT")
        '
        'cmsConBanSatOri
        '
        Me.cmsConBanSatOri.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3})
        Me.cmsConBanSatOri.Name = "cmsConBanSat"
        Me.cmsConBanSatOri.Size = New System.Drawing.Size(190, 26)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem3.Text = "&Consultar Bancos SAT"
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
        Me.cmsConBanSatDes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9})
        Me.cmsConBanSatDes.Name = "cmsConBanSat"
        Me.cmsConBanSatDes.Size = New System.Drawing.Size(190, 26)
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem9.Text = "&Consultar Bancos SAT"
        '
        'txtCtaOri
        '
        Me.txtCtaOri.ContextMenuStrip = Me.cmsConBanOri
        Me.txtCtaOri.Location = New System.Drawing.Point(212, 25)
        Me.txtCtaOri.MaxLength = 20
        Me.txtCtaOri.Name = "txtCtaOri"
        Me.txtCtaOri.Size = New System.Drawing.Size(118, 20)
        Me.txtCtaOri.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCtaOri, "Ceunta bancaria origen")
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
        Me.txtCtaDes.ContextMenuStrip = Me.cmsConBanDes
        Me.txtCtaDes.Location = New System.Drawing.Point(212, 61)
        Me.txtCtaDes.MaxLength = 20
        Me.txtCtaDes.Name = "txtCtaDes"
        Me.txtCtaDes.Size = New System.Drawing.Size(118, 20)
        Me.txtCtaDes.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtCtaDes, "Cuenta bancaria destino")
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
        'cmsConPrv
        '
        Me.cmsConPrv.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConPrv, Me.mnuAltPrv})
        Me.cmsConPrv.Name = "cmsConBanSat"
        Me.cmsConPrv.Size = New System.Drawing.Size(194, 48)
        '
        'mnuConPrv
        '
        Me.mnuConPrv.Name = "mnuConPrv"
        Me.mnuConPrv.Size = New System.Drawing.Size(193, 22)
        Me.mnuConPrv.Text = "&Consultar Proveedores"
        '
        'mnuAltPrv
        '
        Me.mnuAltPrv.Name = "mnuAltPrv"
        Me.mnuAltPrv.Size = New System.Drawing.Size(193, 22)
        Me.mnuAltPrv.Text = "&Alta de Proveedores"
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.ToolBarButton12, Me.Cancelar, Me.ToolBarButton1, Me.ConTipPol, Me.ToolBarButton2, Me.AltaTipPol, Me.btbaSep2, Me.ConCtas, Me.btbaSep3, Me.AltaCtas, Me.ToolBarButton14, Me.ConConc, Me.ToolBarButton15, Me.AltaConc, Me.btbaSep4, Me.BorrarConc, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton17, Me.Registrar, Me.ToolBarButton5, Me.Imprimir, Me.ToolBarButton16, Me.CancMov, Me.ToolBarButton20, Me.ToolBarButton19, Me.ToolBarButton11, Me.ToolBarButton21, Me.ToolBarButton7, Me.CtaAjuste, Me.ToolBarButton13, Me.DiotPagos, Me.ToolBarButton10, Me.DiotCompra, Me.ToolBarButton6, Me.ToolBarButton18, Me.ToolBarButton22, Me.ToolBarButton44, Me.ToolBarButton23, Me.BalComp, Me.ToolBarButton46, Me.UnaPol, Me.ToolBarButton48, Me.RelAux, Me.ToolBarButton50, Me.MovCta, Me.ToolBarButton45, Me.AuxTodCat, Me.ToolBarButton24, Me.ToolBarButton25, Me.ToolBarButton26, Me.VerifXml, Me.ToolBarButton27, Me.Uuid})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(918, 28)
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
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 18
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Nueva póliza"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ConTipPol
        '
        Me.ConTipPol.ImageIndex = 16
        Me.ConTipPol.Name = "ConTipPol"
        Me.ConTipPol.ToolTipText = "Consultar tipos de póliza"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AltaTipPol
        '
        Me.AltaTipPol.ImageIndex = 13
        Me.AltaTipPol.Name = "AltaTipPol"
        Me.AltaTipPol.ToolTipText = "Alta de tipos de póliza"
        '
        'btbaSep2
        '
        Me.btbaSep2.Name = "btbaSep2"
        Me.btbaSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ConCtas
        '
        Me.ConCtas.ImageIndex = 9
        Me.ConCtas.Name = "ConCtas"
        Me.ConCtas.ToolTipText = "Consultar catálogo de cuentas"
        '
        'btbaSep3
        '
        Me.btbaSep3.Name = "btbaSep3"
        Me.btbaSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AltaCtas
        '
        Me.AltaCtas.ImageIndex = 14
        Me.AltaCtas.Name = "AltaCtas"
        Me.AltaCtas.ToolTipText = "Alta de cuentas contables"
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.Name = "ToolBarButton14"
        Me.ToolBarButton14.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ConConc
        '
        Me.ConConc.ImageIndex = 10
        Me.ConConc.Name = "ConConc"
        Me.ConConc.ToolTipText = "Consultar conceptos"
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Name = "ToolBarButton15"
        Me.ToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AltaConc
        '
        Me.AltaConc.ImageIndex = 11
        Me.AltaConc.Name = "AltaConc"
        Me.AltaConc.ToolTipText = "Alta de conceptos"
        '
        'btbaSep4
        '
        Me.btbaSep4.Name = "btbaSep4"
        Me.btbaSep4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BorrarConc
        '
        Me.BorrarConc.ImageIndex = 6
        Me.BorrarConc.Name = "BorrarConc"
        Me.BorrarConc.ToolTipText = "Borrar concepto"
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
        'ToolBarButton17
        '
        Me.ToolBarButton17.Name = "ToolBarButton17"
        Me.ToolBarButton17.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Registrar
        '
        Me.Registrar.ImageIndex = 19
        Me.Registrar.Name = "Registrar"
        Me.Registrar.ToolTipText = "Solo grabar póliza"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 0
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir y registrar póliza"
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.Name = "ToolBarButton16"
        Me.ToolBarButton16.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'CancMov
        '
        Me.CancMov.ImageIndex = 5
        Me.CancMov.Name = "CancMov"
        Me.CancMov.ToolTipText = "Cancelar movimiento contable"
        '
        'ToolBarButton20
        '
        Me.ToolBarButton20.Name = "ToolBarButton20"
        Me.ToolBarButton20.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton19
        '
        Me.ToolBarButton19.Name = "ToolBarButton19"
        Me.ToolBarButton19.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton21
        '
        Me.ToolBarButton21.Name = "ToolBarButton21"
        Me.ToolBarButton21.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'CtaAjuste
        '
        Me.CtaAjuste.ImageIndex = 17
        Me.CtaAjuste.Name = "CtaAjuste"
        Me.CtaAjuste.ToolTipText = "Cuadrar la póliza con cuenta de ajuste"
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'DiotPagos
        '
        Me.DiotPagos.ImageIndex = 35
        Me.DiotPagos.Name = "DiotPagos"
        Me.DiotPagos.ToolTipText = "Pagos Diot"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'DiotCompra
        '
        Me.DiotCompra.ImageIndex = 37
        Me.DiotCompra.Name = "DiotCompra"
        Me.DiotCompra.ToolTipText = "Compras Diot"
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
        'ToolBarButton22
        '
        Me.ToolBarButton22.Name = "ToolBarButton22"
        Me.ToolBarButton22.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton44
        '
        Me.ToolBarButton44.Name = "ToolBarButton44"
        Me.ToolBarButton44.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton23
        '
        Me.ToolBarButton23.Name = "ToolBarButton23"
        Me.ToolBarButton23.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BalComp
        '
        Me.BalComp.ImageIndex = 29
        Me.BalComp.Name = "BalComp"
        Me.BalComp.ToolTipText = "Imprimir Balanza de Comprobación"
        '
        'ToolBarButton46
        '
        Me.ToolBarButton46.Name = "ToolBarButton46"
        Me.ToolBarButton46.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'UnaPol
        '
        Me.UnaPol.ImageIndex = 25
        Me.UnaPol.Name = "UnaPol"
        Me.UnaPol.ToolTipText = "Imprimir una solo póliza"
        '
        'ToolBarButton48
        '
        Me.ToolBarButton48.Name = "ToolBarButton48"
        Me.ToolBarButton48.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'RelAux
        '
        Me.RelAux.ImageIndex = 31
        Me.RelAux.Name = "RelAux"
        Me.RelAux.ToolTipText = "Imprimir Relación de Auxiliares"
        '
        'ToolBarButton50
        '
        Me.ToolBarButton50.Name = "ToolBarButton50"
        Me.ToolBarButton50.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'MovCta
        '
        Me.MovCta.ImageIndex = 27
        Me.MovCta.Name = "MovCta"
        Me.MovCta.ToolTipText = "Imprimir Movimientos por Cuenta"
        '
        'ToolBarButton45
        '
        Me.ToolBarButton45.Name = "ToolBarButton45"
        Me.ToolBarButton45.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AuxTodCat
        '
        Me.AuxTodCat.ImageIndex = 30
        Me.AuxTodCat.Name = "AuxTodCat"
        Me.AuxTodCat.ToolTipText = "Auxiliares todo el catálogo"
        '
        'ToolBarButton24
        '
        Me.ToolBarButton24.Name = "ToolBarButton24"
        Me.ToolBarButton24.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton25
        '
        Me.ToolBarButton25.Name = "ToolBarButton25"
        Me.ToolBarButton25.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton26
        '
        Me.ToolBarButton26.Name = "ToolBarButton26"
        Me.ToolBarButton26.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'VerifXml
        '
        Me.VerifXml.ImageIndex = 39
        Me.VerifXml.Name = "VerifXml"
        Me.VerifXml.ToolTipText = "Verificar documentos XML"
        '
        'ToolBarButton27
        '
        Me.ToolBarButton27.Name = "ToolBarButton27"
        Me.ToolBarButton27.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Uuid
        '
        Me.Uuid.ImageIndex = 40
        Me.Uuid.Name = "Uuid"
        Me.Uuid.ToolTipText = "Solicitar Uuid"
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
        Me.imlToolBar.Images.SetKeyName(20, "")
        Me.imlToolBar.Images.SetKeyName(21, "")
        Me.imlToolBar.Images.SetKeyName(22, "")
        Me.imlToolBar.Images.SetKeyName(23, "")
        Me.imlToolBar.Images.SetKeyName(24, "")
        Me.imlToolBar.Images.SetKeyName(25, "")
        Me.imlToolBar.Images.SetKeyName(26, "")
        Me.imlToolBar.Images.SetKeyName(27, "")
        Me.imlToolBar.Images.SetKeyName(28, "")
        Me.imlToolBar.Images.SetKeyName(29, "")
        Me.imlToolBar.Images.SetKeyName(30, "")
        Me.imlToolBar.Images.SetKeyName(31, "")
        Me.imlToolBar.Images.SetKeyName(32, "")
        Me.imlToolBar.Images.SetKeyName(33, "")
        Me.imlToolBar.Images.SetKeyName(34, "")
        Me.imlToolBar.Images.SetKeyName(35, "")
        Me.imlToolBar.Images.SetKeyName(36, "")
        Me.imlToolBar.Images.SetKeyName(37, "")
        Me.imlToolBar.Images.SetKeyName(38, "")
        Me.imlToolBar.Images.SetKeyName(39, "Xml.ico")
        Me.imlToolBar.Images.SetKeyName(40, "Sat2.jpg")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblFolio)
        Me.GroupBox2.Controls.Add(Me.txtTip)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblMes)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(120, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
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
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.GroupBox2)
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.dtpFecha)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(136, 112)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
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
        Me.GroupBox1.Location = New System.Drawing.Point(639, 614)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 28)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblDif)
        Me.GroupBox5.Location = New System.Drawing.Point(519, 614)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(120, 28)
        Me.GroupBox5.TabIndex = 54
        Me.GroupBox5.TabStop = False
        '
        'fraPeriodo
        '
        Me.fraPeriodo.Controls.Add(Me.Label9)
        Me.fraPeriodo.Controls.Add(Me.cmbPer)
        Me.fraPeriodo.Location = New System.Drawing.Point(135, 611)
        Me.fraPeriodo.Name = "fraPeriodo"
        Me.fraPeriodo.Size = New System.Drawing.Size(102, 48)
        Me.fraPeriodo.TabIndex = 172
        Me.fraPeriodo.TabStop = False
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
        Me.fraCamposSat.Controls.Add(Me.Label10)
        Me.fraCamposSat.Controls.Add(Me.Label15)
        Me.fraCamposSat.Controls.Add(Me.txtNomBenef)
        Me.fraCamposSat.Controls.Add(Me.txtRfcBenef)
        Me.fraCamposSat.Controls.Add(Me.lblNomBanOri)
        Me.fraCamposSat.Location = New System.Drawing.Point(8, 146)
        Me.fraCamposSat.Name = "fraCamposSat"
        Me.fraCamposSat.Size = New System.Drawing.Size(903, 89)
        Me.fraCamposSat.TabIndex = 1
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
        'PicLogoF
        '
        Me.PicLogoF.Location = New System.Drawing.Point(128, 616)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 40
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        '
        'cmnConBanSatDes
        '
        Me.cmnConBanSatDes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4})
        Me.cmnConBanSatDes.Name = "cmsConBanSat"
        Me.cmnConBanSatDes.Size = New System.Drawing.Size(190, 26)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem4.Text = "&Consultar Bancos SAT"
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Location = New System.Drawing.Point(12, 601)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 173
        Me.PicLogo.TabStop = False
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
        Me.Referencia.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Referencia.Format = ""
        Me.Referencia.FormatInfo = Nothing
        Me.Referencia.HeaderText = "Referencia ."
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
        'aTcCdx
        '
        Me.aTcCdx.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.aTcCdx.Format = "##0.00000"
        Me.aTcCdx.FormatInfo = Nothing
        Me.aTcCdx.HeaderText = "TipCam  ."
        Me.aTcCdx.MappingName = "aTcCdx"
        Me.aTcCdx.NullText = ""
        Me.aTcCdx.ReadOnly = True
        Me.aTcCdx.Width = 75
        '
        'frmCnt_Poliza
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(918, 667)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.grdPrv)
        Me.Controls.Add(Me.lblSub2)
        Me.Controls.Add(Me.lblSub1)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.fraPeriodo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.fraCamposSat)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_Poliza"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Alta de Pólizas"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.cmsConConcPol.ResumeLayout(False)
        Me.fraCta.ResumeLayout(False)
        Me.fraCta.PerformLayout()
        Me.cmsConConcMov.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConsFolFis.ResumeLayout(False)
        Me.cmsConRfc.ResumeLayout(False)
        Me.cmnuCatMon.ResumeLayout(False)
        Me.cmnuMetPag.ResumeLayout(False)
        Me.cmsConBanSatOri.ResumeLayout(False)
        Me.cmsConBanSatDes.ResumeLayout(False)
        Me.cmsConBanOri.ResumeLayout(False)
        Me.cmsConBanDes.ResumeLayout(False)
        Me.cmsConPrv.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.fraPeriodo.ResumeLayout(False)
        Me.fraCamposSat.ResumeLayout(False)
        Me.fraCamposSat.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnConBanSatDes.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
