Option Strict Off
Option Explicit On

Namespace TeldeLio
Partial Public Class frmCnt_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

#End Region

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_MenuPrincipal))
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel
        Me.Conexion = New System.Windows.Forms.StatusBarPanel
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuAltas = New System.Windows.Forms.MenuItem
        Me.mnuAltPol = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuAltCtaCon = New System.Windows.Forms.MenuItem
        Me.mnuAltTipPol = New System.Windows.Forms.MenuItem
        Me.mnuAltaConc = New System.Windows.Forms.MenuItem
        Me.mnuAltCenCos = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuAltaRepPer = New System.Windows.Forms.MenuItem
        Me.mnuAltaPolProt = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.mnuAltPre = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.mnuReportes = New System.Windows.Forms.MenuItem
        Me.mnuRepCat = New System.Windows.Forms.MenuItem
        Me.mnuRepCatCue = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.mnuRepCatTip = New System.Windows.Forms.MenuItem
        Me.mnuRepCatCen = New System.Windows.Forms.MenuItem
        Me.mnuRepCatConPol = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.mnuRepPer = New System.Windows.Forms.MenuItem
        Me.mnuRepPolProt = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuRepDiaGrl = New System.Windows.Forms.MenuItem
        Me.mnuLibMay = New System.Windows.Forms.MenuItem
        Me.mnuRepBalCom = New System.Windows.Forms.MenuItem
        Me.mnuRep = New System.Windows.Forms.MenuItem
        Me.mnuRepBal = New System.Windows.Forms.MenuItem
        Me.mnuRepBalAut = New System.Windows.Forms.MenuItem
        Me.mnuRepBalPer = New System.Windows.Forms.MenuItem
        Me.mnuRepRes = New System.Windows.Forms.MenuItem
        Me.mnuRepResMes = New System.Windows.Forms.MenuItem
        Me.mnuRepResAnu = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuRepPol = New System.Windows.Forms.MenuItem
        Me.mnuPolUna = New System.Windows.Forms.MenuItem
        Me.mnuPolDet = New System.Windows.Forms.MenuItem
        Me.mnuPolRes = New System.Windows.Forms.MenuItem
        Me.mnuRepAux = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.mnuRelAux = New System.Windows.Forms.MenuItem
        Me.mnuRepRelAux = New System.Windows.Forms.MenuItem
        Me.mnuRepSalDia = New System.Windows.Forms.MenuItem
        Me.mnuRepMovCta = New System.Windows.Forms.MenuItem
        Me.mnuRepCen = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.mnuRepPers = New System.Windows.Forms.MenuItem
        Me.mnuRepPerAnu = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.mnuRepCompAnual = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.mnuRepPresup = New System.Windows.Forms.MenuItem
        Me.mnuRepPresupAnual = New System.Windows.Forms.MenuItem
        Me.mnuRazFin = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.mnuMantenimiento = New System.Windows.Forms.MenuItem
        Me.mnuManPar = New System.Windows.Forms.MenuItem
        Me.mnuManPer = New System.Windows.Forms.MenuItem
        Me.mnuManAud = New System.Windows.Forms.MenuItem
        Me.mnuManGrl = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuManCtaRes = New System.Windows.Forms.MenuItem
        Me.mnuManCtaAju = New System.Windows.Forms.MenuItem
        Me.mnuManCtaDiot = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuTipCam = New System.Windows.Forms.MenuItem
        Me.MenuItem35 = New System.Windows.Forms.MenuItem
        Me.mnuModPol = New System.Windows.Forms.MenuItem
        Me.mniModPol = New System.Windows.Forms.MenuItem
        Me.mniBorPol = New System.Windows.Forms.MenuItem
        Me.mnuManCancPol = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.mnuManPolPro = New System.Windows.Forms.MenuItem
        Me.mnuManPolSalIni = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuCrearBalGrl = New System.Windows.Forms.MenuItem
        Me.mnuCrearEdoRes = New System.Windows.Forms.MenuItem
        Me.mnuCrearRepPer = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuAcuCon = New System.Windows.Forms.MenuItem
        Me.mnuManDefPlu = New System.Windows.Forms.MenuItem
        Me.mnuManDiaReg = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuConSeg = New System.Windows.Forms.MenuItem
        Me.mnuBorSeg = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuManCieAnu = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.mnuContabElec = New System.Windows.Forms.MenuItem
        Me.mnuCatalogo = New System.Windows.Forms.MenuItem
        Me.mnuBalanza = New System.Windows.Forms.MenuItem
        Me.mnuPolizas = New System.Windows.Forms.MenuItem
        Me.mnuAuxCuentas = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.mnuCeCtaCnt = New System.Windows.Forms.MenuItem
        Me.mnuCeMon = New System.Windows.Forms.MenuItem
        Me.mnuCeBan = New System.Windows.Forms.MenuItem
        Me.mnuCeMetPag = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.mnuAcercaDe = New System.Windows.Forms.MenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.lblMsgBDCxp = New System.Windows.Forms.Label
        Me.lblVer = New System.Windows.Forms.Label
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.btbaSep2 = New System.Windows.Forms.ToolBarButton
        Me.Polizas = New System.Windows.Forms.ToolBarButton
        Me.btbaSep3 = New System.Windows.Forms.ToolBarButton
        Me.Periodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Calculadora = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.btbaAyuda = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Informacion = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.picNet = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PicLogoF = New System.Windows.Forms.PictureBox
        Me.PicSierra = New System.Windows.Forms.PictureBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbpNumeroEmpresa
        '
        Me.sbpNumeroEmpresa.Icon = CType(resources.GetObject("sbpNumeroEmpresa.Icon"), System.Drawing.Icon)
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        '
        'sbaPrincipal
        '
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 464)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(903, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 20
        '
        'sbpNombreEmpresa
        '
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 230
        '
        'sbpNumeroUsuario
        '
        Me.sbpNumeroUsuario.Icon = CType(resources.GetObject("sbpNumeroUsuario.Icon"), System.Drawing.Icon)
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        '
        'sbpNombreUsuario
        '
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 230
        '
        'Conexion
        '
        Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
        Me.Conexion.Name = "Conexion"
        Me.Conexion.ToolTipText = "Conexión"
        Me.Conexion.Width = 70
        '
        'sbpServidorAutorizado
        '
        Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
        Me.sbpServidorAutorizado.Width = 200
        '
        'sbpLicenciaPc
        '
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 50
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltas, Me.mnuReportes, Me.mnuMantenimiento, Me.mnuAcercaDe})
        '
        'mnuAltas
        '
        Me.mnuAltas.Index = 0
        Me.mnuAltas.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltPol, Me.MenuItem2, Me.mnuAltCtaCon, Me.mnuAltTipPol, Me.mnuAltaConc, Me.mnuAltCenCos, Me.MenuItem6, Me.mnuAltaRepPer, Me.mnuAltaPolProt, Me.MenuItem16, Me.mnuAltPre, Me.MenuItem18})
        Me.mnuAltas.Text = "&Altas"
        '
        'mnuAltPol
        '
        Me.mnuAltPol.Index = 0
        Me.mnuAltPol.Text = "&Pólizas"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'mnuAltCtaCon
        '
        Me.mnuAltCtaCon.Index = 2
        Me.mnuAltCtaCon.Text = "&Cuentas Contables"
        '
        'mnuAltTipPol
        '
        Me.mnuAltTipPol.Index = 3
        Me.mnuAltTipPol.Text = "&Tipos de Póliza"
        '
        'mnuAltaConc
        '
        Me.mnuAltaConc.Index = 4
        Me.mnuAltaConc.Text = "C&onceptos de Póliza"
        '
        'mnuAltCenCos
        '
        Me.mnuAltCenCos.Index = 5
        Me.mnuAltCenCos.Text = "C&entros de Costo"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "-"
        '
        'mnuAltaRepPer
        '
        Me.mnuAltaRepPer.Index = 7
        Me.mnuAltaRepPer.Text = "&Reportes personalizados"
        '
        'mnuAltaPolProt
        '
        Me.mnuAltaPolProt.Index = 8
        Me.mnuAltaPolProt.Text = "&Pólizas prototipo"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 9
        Me.MenuItem16.Text = "-"
        '
        'mnuAltPre
        '
        Me.mnuAltPre.Index = 10
        Me.mnuAltPre.Text = "P&resupuesto"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 11
        Me.MenuItem18.Text = "-"
        '
        'mnuReportes
        '
        Me.mnuReportes.Index = 1
        Me.mnuReportes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepCat, Me.MenuItem1, Me.mnuRepDiaGrl, Me.mnuLibMay, Me.mnuRepBalCom, Me.mnuRep, Me.MenuItem4, Me.mnuRepPol, Me.mnuRepAux, Me.MenuItem15, Me.mnuRepSalDia, Me.mnuRepMovCta, Me.mnuRepCen, Me.MenuItem12, Me.MenuItem21, Me.MenuItem19, Me.mnuRazFin, Me.MenuItem29})
        Me.mnuReportes.Text = "&Reportes"
        '
        'mnuRepCat
        '
        Me.mnuRepCat.Index = 0
        Me.mnuRepCat.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepCatCue, Me.MenuItem11, Me.mnuRepCatTip, Me.mnuRepCatCen, Me.mnuRepCatConPol, Me.MenuItem13, Me.mnuRepPer, Me.mnuRepPolProt})
        Me.mnuRepCat.Text = "&Catálogos"
        '
        'mnuRepCatCue
        '
        Me.mnuRepCatCue.Index = 0
        Me.mnuRepCatCue.Text = "&Catálogo de cuentas"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.Text = "-"
        '
        'mnuRepCatTip
        '
        Me.mnuRepCatTip.Index = 2
        Me.mnuRepCatTip.Text = "&Tipos de póliza"
        '
        'mnuRepCatCen
        '
        Me.mnuRepCatCen.Index = 3
        Me.mnuRepCatCen.Text = "C&entros de costo"
        '
        'mnuRepCatConPol
        '
        Me.mnuRepCatConPol.Index = 4
        Me.mnuRepCatConPol.Text = "C&onceptos de póliza"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 5
        Me.MenuItem13.Text = "-"
        '
        'mnuRepPer
        '
        Me.mnuRepPer.Index = 6
        Me.mnuRepPer.Text = "&Reportes personalizados"
        '
        'mnuRepPolProt
        '
        Me.mnuRepPolProt.Index = 7
        Me.mnuRepPolProt.Text = "&Pólizas prototipo"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mnuRepDiaGrl
        '
        Me.mnuRepDiaGrl.Index = 2
        Me.mnuRepDiaGrl.Text = "&Diario general"
        '
        'mnuLibMay
        '
        Me.mnuLibMay.Index = 3
        Me.mnuLibMay.Text = "&Libro Mayor"
        '
        'mnuRepBalCom
        '
        Me.mnuRepBalCom.Index = 4
        Me.mnuRepBalCom.Text = "&Balanza de comprobación"
        '
        'mnuRep
        '
        Me.mnuRep.Index = 5
        Me.mnuRep.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepBal, Me.mnuRepRes})
        Me.mnuRep.Text = "&Estados Financieros"
        '
        'mnuRepBal
        '
        Me.mnuRepBal.Index = 0
        Me.mnuRepBal.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepBalAut, Me.mnuRepBalPer})
        Me.mnuRepBal.Text = "Estado de &Situación Financiera"
        '
        'mnuRepBalAut
        '
        Me.mnuRepBalAut.Index = 0
        Me.mnuRepBalAut.Text = "&Automático"
        '
        'mnuRepBalPer
        '
        Me.mnuRepBalPer.Index = 1
        Me.mnuRepBalPer.Text = "&Personalizado"
        '
        'mnuRepRes
        '
        Me.mnuRepRes.Index = 1
        Me.mnuRepRes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepResMes, Me.mnuRepResAnu})
        Me.mnuRepRes.Text = "&Estado de Resultados"
        '
        'mnuRepResMes
        '
        Me.mnuRepResMes.Index = 0
        Me.mnuRepResMes.Text = "&Mensual"
        '
        'mnuRepResAnu
        '
        Me.mnuRepResAnu.Index = 1
        Me.mnuRepResAnu.Text = "&Anual"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 6
        Me.MenuItem4.Text = "-"
        '
        'mnuRepPol
        '
        Me.mnuRepPol.Index = 7
        Me.mnuRepPol.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPolUna, Me.mnuPolDet, Me.mnuPolRes})
        Me.mnuRepPol.Text = "&Pólizas"
        '
        'mnuPolUna
        '
        Me.mnuPolUna.Index = 0
        Me.mnuPolUna.Text = "Una sola &póliza"
        '
        'mnuPolDet
        '
        Me.mnuPolDet.Index = 1
        Me.mnuPolDet.Text = "Todas las pólizas &detalle"
        '
        'mnuPolRes
        '
        Me.mnuPolRes.Index = 2
        Me.mnuPolRes.Text = "Todas las pólizas &resúmen"
        '
        'mnuRepAux
        '
        Me.mnuRepAux.Index = 8
        Me.mnuRepAux.Text = "&Auxiliares"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 9
        Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRelAux, Me.mnuRepRelAux})
        Me.MenuItem15.Text = "&Relación de auxiliares"
        '
        'mnuRelAux
        '
        Me.mnuRelAux.Index = 0
        Me.mnuRelAux.Text = "&Una relación"
        '
        'mnuRepRelAux
        '
        Me.mnuRepRelAux.Index = 1
        Me.mnuRepRelAux.Text = "&Todo el catálogo"
        '
        'mnuRepSalDia
        '
        Me.mnuRepSalDia.Index = 10
        Me.mnuRepSalDia.Text = "&Saldos por día"
        '
        'mnuRepMovCta
        '
        Me.mnuRepMovCta.Index = 11
        Me.mnuRepMovCta.Text = "&Movimientos por cuenta"
        '
        'mnuRepCen
        '
        Me.mnuRepCen.Index = 12
        Me.mnuRepCen.Text = "C&entros de costo"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 13
        Me.MenuItem12.Text = "-"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 14
        Me.MenuItem21.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepPers, Me.mnuRepPerAnu, Me.MenuItem23, Me.mnuRepCompAnual, Me.MenuItem24})
        Me.MenuItem21.Text = "Reportes &personalizados"
        '
        'mnuRepPers
        '
        Me.mnuRepPers.Index = 0
        Me.mnuRepPers.Text = "&Mensual"
        '
        'mnuRepPerAnu
        '
        Me.mnuRepPerAnu.Index = 1
        Me.mnuRepPerAnu.Text = "&Anual"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 2
        Me.MenuItem23.Text = "-"
        '
        'mnuRepCompAnual
        '
        Me.mnuRepCompAnual.Index = 3
        Me.mnuRepCompAnual.Text = "&Comparativo anual"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 4
        Me.MenuItem24.Text = "-"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 15
        Me.MenuItem19.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepPresup, Me.mnuRepPresupAnual})
        Me.MenuItem19.Text = "P&resupuesto"
        '
        'mnuRepPresup
        '
        Me.mnuRepPresup.Index = 0
        Me.mnuRepPresup.Text = "&Mensual"
        '
        'mnuRepPresupAnual
        '
        Me.mnuRepPresupAnual.Index = 1
        Me.mnuRepPresupAnual.Text = "&Anual"
        '
        'mnuRazFin
        '
        Me.mnuRazFin.Index = 16
        Me.mnuRazFin.Text = "Ra&zones Financieras"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 17
        Me.MenuItem29.Text = "-"
        '
        'mnuMantenimiento
        '
        Me.mnuMantenimiento.Index = 2
        Me.mnuMantenimiento.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuManPar, Me.mnuModPol, Me.MenuItem5, Me.MenuItem8, Me.mnuAcuCon, Me.MenuItem3, Me.mnuConSeg, Me.mnuBorSeg, Me.MenuItem9, Me.mnuManCieAnu, Me.MenuItem22, Me.mnuContabElec, Me.MenuItem26})
        Me.mnuMantenimiento.Text = "&Mantenimiento"
        '
        'mnuManPar
        '
        Me.mnuManPar.Index = 0
        Me.mnuManPar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuManPer, Me.mnuManAud, Me.mnuManGrl, Me.MenuItem7, Me.mnuManCtaRes, Me.mnuManCtaAju, Me.mnuManCtaDiot, Me.MenuItem10, Me.mnuTipCam, Me.MenuItem35})
        Me.mnuManPar.Text = "&Parámetros"
        '
        'mnuManPer
        '
        Me.mnuManPer.Index = 0
        Me.mnuManPer.Text = "Definir &período"
        '
        'mnuManAud
        '
        Me.mnuManAud.Index = 1
        Me.mnuManAud.Text = "&Auditar mes"
        '
        'mnuManGrl
        '
        Me.mnuManGrl.Index = 2
        Me.mnuManGrl.Text = "Datos &generales"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 3
        Me.MenuItem7.Text = "-"
        '
        'mnuManCtaRes
        '
        Me.mnuManCtaRes.Index = 4
        Me.mnuManCtaRes.Text = "&Cuenta de resultados"
        '
        'mnuManCtaAju
        '
        Me.mnuManCtaAju.Index = 5
        Me.mnuManCtaAju.Text = "Cuenta de a&juste"
        '
        'mnuManCtaDiot
        '
        Me.mnuManCtaDiot.Index = 6
        Me.mnuManCtaDiot.Text = "&Definir cuentas para Diot"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 7
        Me.MenuItem10.Text = "-"
        '
        'mnuTipCam
        '
        Me.mnuTipCam.Index = 8
        Me.mnuTipCam.Text = "&Tipos de cambio"
        '
        'MenuItem35
        '
        Me.MenuItem35.Index = 9
        Me.MenuItem35.Text = "-"
        '
        'mnuModPol
        '
        Me.mnuModPol.Index = 1
        Me.mnuModPol.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniModPol, Me.mniBorPol, Me.mnuManCancPol, Me.MenuItem14, Me.mnuManPolPro, Me.mnuManPolSalIni})
        Me.mnuModPol.Text = "P&ólizas"
        '
        'mniModPol
        '
        Me.mniModPol.Index = 0
        Me.mniModPol.Text = "&Modificar Pólizas"
        '
        'mniBorPol
        '
        Me.mniBorPol.Index = 1
        Me.mniBorPol.Text = "&Borrar Pólizas"
        '
        'mnuManCancPol
        '
        Me.mnuManCancPol.Index = 2
        Me.mnuManCancPol.Text = "C&ancelar Pólizas"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 3
        Me.MenuItem14.Text = "-"
        '
        'mnuManPolPro
        '
        Me.mnuManPolPro.Index = 4
        Me.mnuManPolPro.Text = "&Crear pólizas prototipo"
        '
        'mnuManPolSalIni
        '
        Me.mnuManPolSalIni.Index = 5
        Me.mnuManPolSalIni.Text = "Crear póliza de &saldos iniciales"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 2
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCrearBalGrl, Me.mnuCrearEdoRes, Me.mnuCrearRepPer})
        Me.MenuItem5.Text = "Crear &Reportes"
        '
        'mnuCrearBalGrl
        '
        Me.mnuCrearBalGrl.Index = 0
        Me.mnuCrearBalGrl.Text = "Estado de &Situación Financiera"
        '
        'mnuCrearEdoRes
        '
        Me.mnuCrearEdoRes.Index = 1
        Me.mnuCrearEdoRes.Text = "Estado de &Resultados"
        '
        'mnuCrearRepPer
        '
        Me.mnuCrearRepPer.Index = 2
        Me.mnuCrearRepPer.Text = "Reportes &Personalizados"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.Text = "-"
        '
        'mnuAcuCon
        '
        Me.mnuAcuCon.Index = 4
        Me.mnuAcuCon.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuManDefPlu, Me.mnuManDiaReg})
        Me.mnuAcuCon.Text = "&Interfase de Ventas"
        '
        'mnuManDefPlu
        '
        Me.mnuManDefPlu.Index = 0
        Me.mnuManDefPlu.Text = "D&efinir interfase de ventas"
        '
        'mnuManDiaReg
        '
        Me.mnuManDiaReg.Index = 1
        Me.mnuManDiaReg.Text = "&Dias registrados"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 5
        Me.MenuItem3.Text = "-"
        '
        'mnuConSeg
        '
        Me.mnuConSeg.Index = 6
        Me.mnuConSeg.Text = "Consultar &Seguridad"
        '
        'mnuBorSeg
        '
        Me.mnuBorSeg.Index = 7
        Me.mnuBorSeg.Text = "&Borrar Seguridad"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 8
        Me.MenuItem9.Text = "-"
        '
        'mnuManCieAnu
        '
        Me.mnuManCieAnu.Index = 9
        Me.mnuManCieAnu.Text = "&Cierre anual"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 10
        Me.MenuItem22.Text = "-"
        '
        'mnuContabElec
        '
        Me.mnuContabElec.Index = 11
        Me.mnuContabElec.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCatalogo, Me.mnuBalanza, Me.mnuPolizas, Me.mnuAuxCuentas, Me.MenuItem25, Me.MenuItem27})
        Me.mnuContabElec.Text = "Contabilidad &electrónica"
        '
        'mnuCatalogo
        '
        Me.mnuCatalogo.Index = 0
        Me.mnuCatalogo.Text = "&Catálogo de cuentas"
        '
        'mnuBalanza
        '
        Me.mnuBalanza.Index = 1
        Me.mnuBalanza.Text = "&Balanza de comprobación"
        '
        'mnuPolizas
        '
        Me.mnuPolizas.Index = 2
        Me.mnuPolizas.Text = "&Pólizas"
        '
        'mnuAuxCuentas
        '
        Me.mnuAuxCuentas.Index = 3
        Me.mnuAuxCuentas.Text = "&Auxiliares"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 4
        Me.MenuItem25.Text = "-"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 5
        Me.MenuItem27.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCeCtaCnt, Me.mnuCeMon, Me.mnuCeBan, Me.mnuCeMetPag})
        Me.MenuItem27.Text = "C&atálogos SAT"
        '
        'mnuCeCtaCnt
        '
        Me.mnuCeCtaCnt.Index = 0
        Me.mnuCeCtaCnt.Text = "&Cuentas contables"
        '
        'mnuCeMon
        '
        Me.mnuCeMon.Index = 1
        Me.mnuCeMon.Text = "&Monedas"
        '
        'mnuCeBan
        '
        Me.mnuCeBan.Index = 2
        Me.mnuCeBan.Text = "&Bancos"
        '
        'mnuCeMetPag
        '
        Me.mnuCeMetPag.Index = 3
        Me.mnuCeMetPag.Text = "Formas de &pago"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 12
        Me.MenuItem26.Text = "-"
        '
        'mnuAcercaDe
        '
        Me.mnuAcercaDe.Index = 3
        Me.mnuAcercaDe.Text = "A&cerca De"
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
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(445, 430)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(80, 16)
        Me.lblNomMes.TabIndex = 24
        Me.lblNomMes.Text = "Noviembre"
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(637, 430)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(176, 28)
        Me.lblMsgBD.TabIndex = 118
        Me.lblMsgBD.Text = "Interfase a Operación inactivada.  BDOpe_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'lblMsgBDCxp
        '
        Me.lblMsgBDCxp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBDCxp.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBDCxp.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBDCxp.Location = New System.Drawing.Point(188, 427)
        Me.lblMsgBDCxp.Name = "lblMsgBDCxp"
        Me.lblMsgBDCxp.Size = New System.Drawing.Size(179, 28)
        Me.lblMsgBDCxp.TabIndex = 123
        Me.lblMsgBDCxp.Text = "Interfase a Cuentas por Pagar inactivada.  BDCxp_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBDCxp, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBDCxp.Visible = False
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.ForeColor = System.Drawing.Color.Blue
        Me.lblVer.Location = New System.Drawing.Point(40, 393)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(64, 13)
        Me.lblVer.TabIndex = 134
        Me.lblVer.Text = "1.1.1.10501"
        Me.ToolTip1.SetToolTip(Me.lblVer, "Versión")
        '
        'btbaSep1
        '
        Me.btbaSep1.Name = "btbaSep1"
        Me.btbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btbaSep2
        '
        Me.btbaSep2.Name = "btbaSep2"
        Me.btbaSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Polizas
        '
        Me.Polizas.ImageIndex = 6
        Me.Polizas.Name = "Polizas"
        Me.Polizas.ToolTipText = "Capturar Pólizas"
        '
        'btbaSep3
        '
        Me.btbaSep3.Name = "btbaSep3"
        Me.btbaSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Periodo
        '
        Me.Periodo.ImageIndex = 2
        Me.Periodo.Name = "Periodo"
        Me.Periodo.ToolTipText = "Definir período de operación"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Calculadora
        '
        Me.Calculadora.ImageIndex = 9
        Me.Calculadora.Name = "Calculadora"
        Me.Calculadora.ToolTipText = "Calculadora"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btbaAyuda
        '
        Me.btbaAyuda.ImageIndex = 4
        Me.btbaAyuda.Name = "btbaAyuda"
        Me.btbaAyuda.ToolTipText = "Manual del usuario"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Informacion
        '
        Me.Informacion.ImageIndex = 5
        Me.Informacion.Name = "Informacion"
        Me.Informacion.ToolTipText = "Infomación del sistema"
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.btbaSep2, Me.Polizas, Me.btbaSep3, Me.Periodo, Me.ToolBarButton2, Me.Calculadora, Me.ToolBarButton3, Me.btbaAyuda, Me.ToolBarButton1, Me.Informacion})
        Me.tbaPrincipal.ButtonSize = New System.Drawing.Size(23, 22)
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(903, 28)
        Me.tbaPrincipal.TabIndex = 21
        '
        'picNet
        '
        Me.picNet.Image = CType(resources.GetObject("picNet.Image"), System.Drawing.Image)
        Me.picNet.Location = New System.Drawing.Point(833, 427)
        Me.picNet.Name = "picNet"
        Me.picNet.Size = New System.Drawing.Size(56, 32)
        Me.picNet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNet.TabIndex = 135
        Me.picNet.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(209, 103)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(424, 48)
        Me.PictureBox2.TabIndex = 122
        Me.PictureBox2.TabStop = False
        '
        'PicLogoF
        '
        Me.PicLogoF.Image = CType(resources.GetObject("PicLogoF.Image"), System.Drawing.Image)
        Me.PicLogoF.Location = New System.Drawing.Point(130, 398)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 19
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        '
        'PicSierra
        '
        Me.PicSierra.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Image = CType(resources.GetObject("PicSierra.Image"), System.Drawing.Image)
        Me.PicSierra.Location = New System.Drawing.Point(24, 166)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(865, 219)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 17
        Me.PicSierra.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(24, 391)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 18
        Me.PicLogo.TabStop = False
        '
        'frmCnt_MenuPrincipal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(903, 486)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.picNet)
        Me.Controls.Add(Me.lblMsgBDCxp)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.PicSierra)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmCnt_MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Menú Principal"
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
