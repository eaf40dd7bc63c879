Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports ClsLibreria
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Collections.Generic

Namespace TeldeLio
Partial Public Class frmCnt_IntVta
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_IntVta))
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.Limpiar = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.lblVtaBruT = New System.Windows.Forms.Label
        Me.lblVtaBru = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lblEfeNetT = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.lblIvaCreT = New System.Windows.Forms.Label
        Me.lblIvaCre = New System.Windows.Forms.Label
        Me.lblIvaConT = New System.Windows.Forms.Label
        Me.lblIvaCon = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblCambT = New System.Windows.Forms.Label
        Me.lblProp = New System.Windows.Forms.Label
        Me.lblCamb = New System.Windows.Forms.Label
        Me.lblPropT = New System.Windows.Forms.Label
        Me.lblVtaCreT = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.lblVtaCon = New System.Windows.Forms.Label
        Me.lblVtaConT = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.lblIvaCorDes = New System.Windows.Forms.Label
        Me.lblIvaCorDesT = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.lblCorDesNet = New System.Windows.Forms.Label
        Me.lblCorDesNetT = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.lblVtaCre = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblEfeTar = New System.Windows.Forms.Label
        Me.lblEfeTarT = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.lblEfeNet = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblTotVtaT = New System.Windows.Forms.Label
        Me.lblTotVta = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.lblIvaT = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.lblTip5T = New System.Windows.Forms.Label
        Me.lblTip5 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.lblTip4T = New System.Windows.Forms.Label
        Me.lblTip4 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblTip3T = New System.Windows.Forms.Label
        Me.lblTip3 = New System.Windows.Forms.Label
        Me.lblTip2T = New System.Windows.Forms.Label
        Me.lblTip2 = New System.Windows.Forms.Label
        Me.lblTip1T = New System.Windows.Forms.Label
        Me.lblTip1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblPlu02P = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.lblPlu10P = New System.Windows.Forms.Label
        Me.lblPlu09P = New System.Windows.Forms.Label
        Me.lblPlu08P = New System.Windows.Forms.Label
        Me.lblPlu07P = New System.Windows.Forms.Label
        Me.lblPlu06P = New System.Windows.Forms.Label
        Me.lblPlu05P = New System.Windows.Forms.Label
        Me.lblPlu04P = New System.Windows.Forms.Label
        Me.lblPlu03P = New System.Windows.Forms.Label
        Me.lblPlu01P = New System.Windows.Forms.Label
        Me.lblPlu10 = New System.Windows.Forms.Label
        Me.lblPlu10T = New System.Windows.Forms.Label
        Me.lblPlu09 = New System.Windows.Forms.Label
        Me.lblPlu09T = New System.Windows.Forms.Label
        Me.lblPlu08 = New System.Windows.Forms.Label
        Me.lblPlu08T = New System.Windows.Forms.Label
        Me.lblPlu07 = New System.Windows.Forms.Label
        Me.lblPlu07T = New System.Windows.Forms.Label
        Me.lblPlu06 = New System.Windows.Forms.Label
        Me.lblPlu06T = New System.Windows.Forms.Label
        Me.lblPlu05 = New System.Windows.Forms.Label
        Me.lblPlu05T = New System.Windows.Forms.Label
        Me.lblPlu04 = New System.Windows.Forms.Label
        Me.lblPlu04T = New System.Windows.Forms.Label
        Me.lblPlu03 = New System.Windows.Forms.Label
        Me.lblPlu03T = New System.Windows.Forms.Label
        Me.lblPlu02 = New System.Windows.Forms.Label
        Me.lblPlu02T = New System.Windows.Forms.Label
        Me.lblPlu01 = New System.Windows.Forms.Label
        Me.lblPlu01T = New System.Windows.Forms.Label
        Me.lblPlu20P = New System.Windows.Forms.Label
        Me.lblPlu19P = New System.Windows.Forms.Label
        Me.lblPlu18P = New System.Windows.Forms.Label
        Me.lblPlu17P = New System.Windows.Forms.Label
        Me.lblPlu15P = New System.Windows.Forms.Label
        Me.lblPlu14P = New System.Windows.Forms.Label
        Me.lblPlu13P = New System.Windows.Forms.Label
        Me.lblPlu12P = New System.Windows.Forms.Label
        Me.lblPlu11P = New System.Windows.Forms.Label
        Me.lblPlu20 = New System.Windows.Forms.Label
        Me.lblPlu19 = New System.Windows.Forms.Label
        Me.lblPlu18 = New System.Windows.Forms.Label
        Me.lblPlu17 = New System.Windows.Forms.Label
        Me.lblPlu16 = New System.Windows.Forms.Label
        Me.lblPlu15 = New System.Windows.Forms.Label
        Me.lblPlu14 = New System.Windows.Forms.Label
        Me.lblPlu13 = New System.Windows.Forms.Label
        Me.lblPlu12 = New System.Windows.Forms.Label
        Me.lblPlu11 = New System.Windows.Forms.Label
        Me.lblPlu16P = New System.Windows.Forms.Label
        Me.lblPlu11T = New System.Windows.Forms.Label
        Me.lblPlu20T = New System.Windows.Forms.Label
        Me.lblPlu19T = New System.Windows.Forms.Label
        Me.lblPlu18T = New System.Windows.Forms.Label
        Me.lblPlu17T = New System.Windows.Forms.Label
        Me.lblPlu16T = New System.Windows.Forms.Label
        Me.lblPlu15T = New System.Windows.Forms.Label
        Me.lblPlu14T = New System.Windows.Forms.Label
        Me.lblPlu13T = New System.Windows.Forms.Label
        Me.lblPlu12T = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.lbl97T = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.lbl97 = New System.Windows.Forms.Label
        Me.lbl96T = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.lbl96 = New System.Windows.Forms.Label
        Me.lbl95T = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.lbl95 = New System.Windows.Forms.Label
        Me.lbl99T = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.lbl99 = New System.Windows.Forms.Label
        Me.lbl98T = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.lbl98 = New System.Windows.Forms.Label
        Me.lbl94T = New System.Windows.Forms.Label
        Me.lbl93T = New System.Windows.Forms.Label
        Me.lbl92T = New System.Windows.Forms.Label
        Me.lbl91T = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lbl94 = New System.Windows.Forms.Label
        Me.lbl93 = New System.Windows.Forms.Label
        Me.lbl92 = New System.Windows.Forms.Label
        Me.lbl91 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblSup7T = New System.Windows.Forms.Label
        Me.lblSup6T = New System.Windows.Forms.Label
        Me.lblSup5T = New System.Windows.Forms.Label
        Me.lblSup4T = New System.Windows.Forms.Label
        Me.lblSup3T = New System.Windows.Forms.Label
        Me.lblSup2T = New System.Windows.Forms.Label
        Me.lblSup1T = New System.Windows.Forms.Label
        Me.lblSup8 = New System.Windows.Forms.Label
        Me.lblSup7 = New System.Windows.Forms.Label
        Me.lblSup6 = New System.Windows.Forms.Label
        Me.lblSup5 = New System.Windows.Forms.Label
        Me.lblSup4 = New System.Windows.Forms.Label
        Me.lblSup3 = New System.Windows.Forms.Label
        Me.lblSup2 = New System.Windows.Forms.Label
        Me.lblSup1 = New System.Windows.Forms.Label
        Me.lblSup8T = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 408)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 41
        Me.PicLogo.TabStop = False
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Grabar, Me.ToolBarButton3, Me.Limpiar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.ImageList1
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(814, 28)
        Me.tbaPrincipal.TabIndex = 42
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
        'Grabar
        '
        Me.Grabar.ImageIndex = 2
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Iniciar"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Limpiar
        '
        Me.Limpiar.ImageIndex = 1
        Me.Limpiar.Name = "Limpiar"
        Me.Limpiar.ToolTipText = "Limpiar "
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox11)
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(800, 368)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label90)
        Me.GroupBox11.Controls.Add(Me.lblVtaBruT)
        Me.GroupBox11.Controls.Add(Me.lblVtaBru)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 328)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(240, 32)
        Me.GroupBox11.TabIndex = 5
        Me.GroupBox11.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox11, "Venta Bruta")
        '
        'Label90
        '
        Me.Label90.ForeColor = System.Drawing.Color.Red
        Me.Label90.Location = New System.Drawing.Point(8, 8)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(24, 16)
        Me.Label90.TabIndex = 138
        Me.Label90.Text = "16"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label90, "Número de concepto de venta")
        '
        'lblVtaBruT
        '
        Me.lblVtaBruT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVtaBruT.Location = New System.Drawing.Point(32, 8)
        Me.lblVtaBruT.Name = "lblVtaBruT"
        Me.lblVtaBruT.Size = New System.Drawing.Size(120, 16)
        Me.lblVtaBruT.TabIndex = 124
        Me.lblVtaBruT.Text = "Total Venta  Bruta"
        Me.lblVtaBruT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblVtaBruT, "Total Venta Bruta")
        '
        'lblVtaBru
        '
        Me.lblVtaBru.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVtaBru.Location = New System.Drawing.Point(152, 8)
        Me.lblVtaBru.Name = "lblVtaBru"
        Me.lblVtaBru.Size = New System.Drawing.Size(80, 16)
        Me.lblVtaBru.TabIndex = 9
        Me.lblVtaBru.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaBru, "Venta Neta mas Iva")
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblEfeNetT)
        Me.GroupBox9.Controls.Add(Me.Label83)
        Me.GroupBox9.Controls.Add(Me.Label82)
        Me.GroupBox9.Controls.Add(Me.lblIvaCreT)
        Me.GroupBox9.Controls.Add(Me.lblIvaCre)
        Me.GroupBox9.Controls.Add(Me.lblIvaConT)
        Me.GroupBox9.Controls.Add(Me.lblIvaCon)
        Me.GroupBox9.Controls.Add(Me.Label38)
        Me.GroupBox9.Controls.Add(Me.Label36)
        Me.GroupBox9.Controls.Add(Me.lblCambT)
        Me.GroupBox9.Controls.Add(Me.lblProp)
        Me.GroupBox9.Controls.Add(Me.lblCamb)
        Me.GroupBox9.Controls.Add(Me.lblPropT)
        Me.GroupBox9.Controls.Add(Me.lblVtaCreT)
        Me.GroupBox9.Controls.Add(Me.Label71)
        Me.GroupBox9.Controls.Add(Me.lblVtaCon)
        Me.GroupBox9.Controls.Add(Me.lblVtaConT)
        Me.GroupBox9.Controls.Add(Me.Label68)
        Me.GroupBox9.Controls.Add(Me.lblIvaCorDes)
        Me.GroupBox9.Controls.Add(Me.lblIvaCorDesT)
        Me.GroupBox9.Controls.Add(Me.Label64)
        Me.GroupBox9.Controls.Add(Me.lblCorDesNet)
        Me.GroupBox9.Controls.Add(Me.lblCorDesNetT)
        Me.GroupBox9.Controls.Add(Me.Label74)
        Me.GroupBox9.Controls.Add(Me.lblVtaCre)
        Me.GroupBox9.Controls.Add(Me.Label26)
        Me.GroupBox9.Controls.Add(Me.lblEfeTar)
        Me.GroupBox9.Controls.Add(Me.lblEfeTarT)
        Me.GroupBox9.Controls.Add(Me.Label69)
        Me.GroupBox9.Controls.Add(Me.lblEfeNet)
        Me.GroupBox9.Location = New System.Drawing.Point(256, 184)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(240, 176)
        Me.GroupBox9.TabIndex = 7
        Me.GroupBox9.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox9, "Varios")
        '
        'lblEfeNetT
        '
        Me.lblEfeNetT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEfeNetT.Location = New System.Drawing.Point(32, 40)
        Me.lblEfeNetT.Name = "lblEfeNetT"
        Me.lblEfeNetT.Size = New System.Drawing.Size(120, 16)
        Me.lblEfeNetT.TabIndex = 165
        Me.lblEfeNetT.Text = "Efectivo Neto"
        Me.lblEfeNetT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEfeNetT, "Efectivo - Cambio - Propinas")
        '
        'Label83
        '
        Me.Label83.ForeColor = System.Drawing.Color.Red
        Me.Label83.Location = New System.Drawing.Point(8, 152)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(24, 16)
        Me.Label83.TabIndex = 164
        Me.Label83.Text = "35"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label83, "Número de concepto de venta")
        '
        'Label82
        '
        Me.Label82.ForeColor = System.Drawing.Color.Red
        Me.Label82.Location = New System.Drawing.Point(8, 136)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(24, 16)
        Me.Label82.TabIndex = 163
        Me.Label82.Text = "34"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label82, "Número de concepto de venta")
        '
        'lblIvaCreT
        '
        Me.lblIvaCreT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIvaCreT.Location = New System.Drawing.Point(32, 152)
        Me.lblIvaCreT.Name = "lblIvaCreT"
        Me.lblIvaCreT.Size = New System.Drawing.Size(120, 16)
        Me.lblIvaCreT.TabIndex = 162
        Me.lblIvaCreT.Text = "Iva a Crédito"
        Me.lblIvaCreT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIvaCreT, "Iva a crédito")
        '
        'lblIvaCre
        '
        Me.lblIvaCre.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIvaCre.Location = New System.Drawing.Point(152, 152)
        Me.lblIvaCre.Name = "lblIvaCre"
        Me.lblIvaCre.Size = New System.Drawing.Size(80, 16)
        Me.lblIvaCre.TabIndex = 161
        Me.lblIvaCre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIvaCre, "Iva a crédito")
        '
        'lblIvaConT
        '
        Me.lblIvaConT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIvaConT.Location = New System.Drawing.Point(32, 136)
        Me.lblIvaConT.Name = "lblIvaConT"
        Me.lblIvaConT.Size = New System.Drawing.Size(120, 16)
        Me.lblIvaConT.TabIndex = 160
        Me.lblIvaConT.Text = "Iva de Contado"
        Me.lblIvaConT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIvaConT, "Iva de contado")
        '
        'lblIvaCon
        '
        Me.lblIvaCon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIvaCon.Location = New System.Drawing.Point(152, 136)
        Me.lblIvaCon.Name = "lblIvaCon"
        Me.lblIvaCon.Size = New System.Drawing.Size(80, 16)
        Me.lblIvaCon.TabIndex = 159
        Me.lblIvaCon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIvaCon, "Iva de contado")
        '
        'Label38
        '
        Me.Label38.ForeColor = System.Drawing.Color.Red
        Me.Label38.Location = New System.Drawing.Point(8, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(24, 16)
        Me.Label38.TabIndex = 157
        Me.Label38.Text = "27"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label38, "Número de concepto de venta")
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.Color.Red
        Me.Label36.Location = New System.Drawing.Point(8, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(24, 16)
        Me.Label36.TabIndex = 156
        Me.Label36.Text = "26"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label36, "Número de concepto de venta")
        '
        'lblCambT
        '
        Me.lblCambT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCambT.Location = New System.Drawing.Point(32, 24)
        Me.lblCambT.Name = "lblCambT"
        Me.lblCambT.Size = New System.Drawing.Size(120, 16)
        Me.lblCambT.TabIndex = 127
        Me.lblCambT.Text = "Iva de plu 97"
        Me.lblCambT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCambT, "Iva de plu 97")
        '
        'lblProp
        '
        Me.lblProp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProp.Location = New System.Drawing.Point(152, 8)
        Me.lblProp.Name = "lblProp"
        Me.lblProp.Size = New System.Drawing.Size(80, 16)
        Me.lblProp.TabIndex = 10
        Me.lblProp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblProp, "Propina cargada, en tarjetas de crédito")
        '
        'lblCamb
        '
        Me.lblCamb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCamb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCamb.Location = New System.Drawing.Point(152, 24)
        Me.lblCamb.Name = "lblCamb"
        Me.lblCamb.Size = New System.Drawing.Size(80, 16)
        Me.lblCamb.TabIndex = 11
        Me.lblCamb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCamb, "Cambio")
        '
        'lblPropT
        '
        Me.lblPropT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPropT.Location = New System.Drawing.Point(32, 8)
        Me.lblPropT.Name = "lblPropT"
        Me.lblPropT.Size = New System.Drawing.Size(120, 16)
        Me.lblPropT.TabIndex = 110
        Me.lblPropT.Text = "Propina Tarj"
        Me.lblPropT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPropT, "Propinas cargadas en tarjeta de crédito")
        '
        'lblVtaCreT
        '
        Me.lblVtaCreT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVtaCreT.Location = New System.Drawing.Point(32, 120)
        Me.lblVtaCreT.Name = "lblVtaCreT"
        Me.lblVtaCreT.Size = New System.Drawing.Size(120, 16)
        Me.lblVtaCreT.TabIndex = 157
        Me.lblVtaCreT.Text = "Venta a Crédito"
        Me.lblVtaCreT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblVtaCreT, "Venta a crédito")
        '
        'Label71
        '
        Me.Label71.ForeColor = System.Drawing.Color.Red
        Me.Label71.Location = New System.Drawing.Point(8, 104)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(24, 16)
        Me.Label71.TabIndex = 155
        Me.Label71.Text = "32"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label71, "Número de concepto de venta")
        '
        'lblVtaCon
        '
        Me.lblVtaCon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVtaCon.Location = New System.Drawing.Point(152, 104)
        Me.lblVtaCon.Name = "lblVtaCon"
        Me.lblVtaCon.Size = New System.Drawing.Size(80, 16)
        Me.lblVtaCon.TabIndex = 153
        Me.lblVtaCon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaCon, "Venta de contado")
        '
        'lblVtaConT
        '
        Me.lblVtaConT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVtaConT.Location = New System.Drawing.Point(32, 104)
        Me.lblVtaConT.Name = "lblVtaConT"
        Me.lblVtaConT.Size = New System.Drawing.Size(120, 16)
        Me.lblVtaConT.TabIndex = 154
        Me.lblVtaConT.Text = "Venta de Contado"
        Me.lblVtaConT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblVtaConT, "Venta de contado")
        '
        'Label68
        '
        Me.Label68.ForeColor = System.Drawing.Color.Red
        Me.Label68.Location = New System.Drawing.Point(8, 88)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(24, 16)
        Me.Label68.TabIndex = 152
        Me.Label68.Text = "31"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label68, "Número de concepto de venta")
        '
        'lblIvaCorDes
        '
        Me.lblIvaCorDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIvaCorDes.Location = New System.Drawing.Point(152, 88)
        Me.lblIvaCorDes.Name = "lblIvaCorDes"
        Me.lblIvaCorDes.Size = New System.Drawing.Size(80, 16)
        Me.lblIvaCorDes.TabIndex = 150
        Me.lblIvaCorDes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIvaCorDes, "Iva de cortesias y descuentos")
        '
        'lblIvaCorDesT
        '
        Me.lblIvaCorDesT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIvaCorDesT.Location = New System.Drawing.Point(32, 88)
        Me.lblIvaCorDesT.Name = "lblIvaCorDesT"
        Me.lblIvaCorDesT.Size = New System.Drawing.Size(120, 16)
        Me.lblIvaCorDesT.TabIndex = 151
        Me.lblIvaCorDesT.Text = "Iva Cort y Desc"
        Me.lblIvaCorDesT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIvaCorDesT, "Iva de Cortesias y Descuentos")
        '
        'Label64
        '
        Me.Label64.ForeColor = System.Drawing.Color.Red
        Me.Label64.Location = New System.Drawing.Point(8, 72)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(24, 16)
        Me.Label64.TabIndex = 149
        Me.Label64.Text = "30"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label64, "Número de concepto de venta")
        '
        'lblCorDesNet
        '
        Me.lblCorDesNet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCorDesNet.Location = New System.Drawing.Point(152, 72)
        Me.lblCorDesNet.Name = "lblCorDesNet"
        Me.lblCorDesNet.Size = New System.Drawing.Size(80, 16)
        Me.lblCorDesNet.TabIndex = 147
        Me.lblCorDesNet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCorDesNet, "Cortesias y Descuentos Neto")
        '
        'lblCorDesNetT
        '
        Me.lblCorDesNetT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCorDesNetT.Location = New System.Drawing.Point(32, 72)
        Me.lblCorDesNetT.Name = "lblCorDesNetT"
        Me.lblCorDesNetT.Size = New System.Drawing.Size(120, 16)
        Me.lblCorDesNetT.TabIndex = 148
        Me.lblCorDesNetT.Text = "Cort y Desc Neto"
        Me.lblCorDesNetT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCorDesNetT, "Cortesias y Descuentos Neto")
        '
        'Label74
        '
        Me.Label74.ForeColor = System.Drawing.Color.Red
        Me.Label74.Location = New System.Drawing.Point(8, 120)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(24, 16)
        Me.Label74.TabIndex = 158
        Me.Label74.Text = "33"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label74, "Número de concepto de venta")
        '
        'lblVtaCre
        '
        Me.lblVtaCre.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVtaCre.Location = New System.Drawing.Point(152, 120)
        Me.lblVtaCre.Name = "lblVtaCre"
        Me.lblVtaCre.Size = New System.Drawing.Size(80, 16)
        Me.lblVtaCre.TabIndex = 156
        Me.lblVtaCre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaCre, "Venta a crédito")
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.Color.Red
        Me.Label26.Location = New System.Drawing.Point(8, 40)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(24, 16)
        Me.Label26.TabIndex = 146
        Me.Label26.Text = "28"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label26, "Número de concepto de venta")
        '
        'lblEfeTar
        '
        Me.lblEfeTar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEfeTar.Location = New System.Drawing.Point(152, 56)
        Me.lblEfeTar.Name = "lblEfeTar"
        Me.lblEfeTar.Size = New System.Drawing.Size(80, 16)
        Me.lblEfeTar.TabIndex = 12
        Me.lblEfeTar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblEfeTar, "Efectivo - Cambio + Tarjetas - Propina")
        '
        'lblEfeTarT
        '
        Me.lblEfeTarT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEfeTarT.Location = New System.Drawing.Point(32, 56)
        Me.lblEfeTarT.Name = "lblEfeTarT"
        Me.lblEfeTarT.Size = New System.Drawing.Size(120, 16)
        Me.lblEfeTarT.TabIndex = 145
        Me.lblEfeTarT.Text = "Efectivo + Tarjetas"
        Me.lblEfeTarT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEfeTarT, "Efectivo + Tarjetas - Cambio - Propinas")
        '
        'Label69
        '
        Me.Label69.ForeColor = System.Drawing.Color.Red
        Me.Label69.Location = New System.Drawing.Point(8, 56)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(24, 16)
        Me.Label69.TabIndex = 146
        Me.Label69.Text = "29"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label69, "Número de concepto de venta")
        '
        'lblEfeNet
        '
        Me.lblEfeNet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEfeNet.Location = New System.Drawing.Point(152, 40)
        Me.lblEfeNet.Name = "lblEfeNet"
        Me.lblEfeNet.Size = New System.Drawing.Size(80, 16)
        Me.lblEfeNet.TabIndex = 147
        Me.lblEfeNet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblEfeNet, "Efectivo Neto")
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.lblTotVtaT)
        Me.GroupBox8.Controls.Add(Me.lblTotVta)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(240, 32)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox8, "Venta Neta")
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(24, 16)
        Me.Label14.TabIndex = 121
        Me.Label14.Text = "09"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "Número de concepto de venta")
        '
        'lblTotVtaT
        '
        Me.lblTotVtaT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotVtaT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotVtaT.Location = New System.Drawing.Point(32, 8)
        Me.lblTotVtaT.Name = "lblTotVtaT"
        Me.lblTotVtaT.Size = New System.Drawing.Size(120, 16)
        Me.lblTotVtaT.TabIndex = 120
        Me.lblTotVtaT.Text = "Total Venta Neta"
        Me.lblTotVtaT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTotVtaT, "Venta Neta")
        '
        'lblTotVta
        '
        Me.lblTotVta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotVta.Location = New System.Drawing.Point(152, 8)
        Me.lblTotVta.Name = "lblTotVta"
        Me.lblTotVta.Size = New System.Drawing.Size(80, 16)
        Me.lblTotVta.TabIndex = 8
        Me.lblTotVta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotVta, "Venta Neta")
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.lblIvaT)
        Me.GroupBox7.Controls.Add(Me.lblIva)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 296)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(240, 32)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox7, "Iva")
        '
        'Label24
        '
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(8, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(24, 16)
        Me.Label24.TabIndex = 137
        Me.Label24.Text = "15"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label24, "Número de concepto de venta")
        '
        'lblIvaT
        '
        Me.lblIvaT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIvaT.Location = New System.Drawing.Point(32, 8)
        Me.lblIvaT.Name = "lblIvaT"
        Me.lblIvaT.Size = New System.Drawing.Size(120, 16)
        Me.lblIvaT.TabIndex = 124
        Me.lblIvaT.Text = "Iva "
        Me.lblIvaT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIvaT, "Iva")
        '
        'lblIva
        '
        Me.lblIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva.Location = New System.Drawing.Point(152, 8)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(80, 16)
        Me.lblIva.TabIndex = 9
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Iva")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label87)
        Me.GroupBox5.Controls.Add(Me.lblTip5T)
        Me.GroupBox5.Controls.Add(Me.lblTip5)
        Me.GroupBox5.Controls.Add(Me.Label84)
        Me.GroupBox5.Controls.Add(Me.lblTip4T)
        Me.GroupBox5.Controls.Add(Me.lblTip4)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.lblTip3T)
        Me.GroupBox5.Controls.Add(Me.lblTip3)
        Me.GroupBox5.Controls.Add(Me.lblTip2T)
        Me.GroupBox5.Controls.Add(Me.lblTip2)
        Me.GroupBox5.Controls.Add(Me.lblTip1T)
        Me.GroupBox5.Controls.Add(Me.lblTip1)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 200)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(240, 96)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox5, "Ventas por Tipo")
        '
        'Label87
        '
        Me.Label87.ForeColor = System.Drawing.Color.Red
        Me.Label87.Location = New System.Drawing.Point(8, 72)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(24, 16)
        Me.Label87.TabIndex = 142
        Me.Label87.Text = "14"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label87, "Número de concepto de venta")
        '
        'lblTip5T
        '
        Me.lblTip5T.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTip5T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTip5T.Location = New System.Drawing.Point(32, 72)
        Me.lblTip5T.Name = "lblTip5T"
        Me.lblTip5T.Size = New System.Drawing.Size(120, 16)
        Me.lblTip5T.TabIndex = 141
        Me.lblTip5T.Text = "Otros"
        Me.lblTip5T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTip5T, "Ventas por Tipo")
        '
        'lblTip5
        '
        Me.lblTip5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTip5.Location = New System.Drawing.Point(152, 72)
        Me.lblTip5.Name = "lblTip5"
        Me.lblTip5.Size = New System.Drawing.Size(80, 16)
        Me.lblTip5.TabIndex = 140
        Me.lblTip5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTip5, "Venta por Tipo")
        '
        'Label84
        '
        Me.Label84.ForeColor = System.Drawing.Color.Red
        Me.Label84.Location = New System.Drawing.Point(8, 56)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(24, 16)
        Me.Label84.TabIndex = 139
        Me.Label84.Text = "13"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label84, "Número de concepto de venta")
        '
        'lblTip4T
        '
        Me.lblTip4T.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTip4T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTip4T.Location = New System.Drawing.Point(32, 56)
        Me.lblTip4T.Name = "lblTip4T"
        Me.lblTip4T.Size = New System.Drawing.Size(120, 16)
        Me.lblTip4T.TabIndex = 138
        Me.lblTip4T.Text = "Tienda"
        Me.lblTip4T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTip4T, "Ventas por Tipo")
        '
        'lblTip4
        '
        Me.lblTip4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTip4.Location = New System.Drawing.Point(152, 56)
        Me.lblTip4.Name = "lblTip4"
        Me.lblTip4.Size = New System.Drawing.Size(80, 16)
        Me.lblTip4.TabIndex = 137
        Me.lblTip4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTip4, "Venta por Tipo")
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.Red
        Me.Label23.Location = New System.Drawing.Point(8, 40)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(24, 16)
        Me.Label23.TabIndex = 136
        Me.Label23.Text = "12"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label23, "Número de concepto de venta")
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(8, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(24, 16)
        Me.Label16.TabIndex = 135
        Me.Label16.Text = "11"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label16, "Número de concepto de venta")
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(8, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 16)
        Me.Label15.TabIndex = 134
        Me.Label15.Text = "10"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label15, "Número de concepto de venta")
        '
        'lblTip3T
        '
        Me.lblTip3T.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTip3T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTip3T.Location = New System.Drawing.Point(32, 40)
        Me.lblTip3T.Name = "lblTip3T"
        Me.lblTip3T.Size = New System.Drawing.Size(120, 16)
        Me.lblTip3T.TabIndex = 133
        Me.lblTip3T.Text = "Covers"
        Me.lblTip3T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTip3T, "Ventas por Tipo")
        '
        'lblTip3
        '
        Me.lblTip3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTip3.Location = New System.Drawing.Point(152, 40)
        Me.lblTip3.Name = "lblTip3"
        Me.lblTip3.Size = New System.Drawing.Size(80, 16)
        Me.lblTip3.TabIndex = 132
        Me.lblTip3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTip3, "Venta por Tipo")
        '
        'lblTip2T
        '
        Me.lblTip2T.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTip2T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTip2T.Location = New System.Drawing.Point(32, 24)
        Me.lblTip2T.Name = "lblTip2T"
        Me.lblTip2T.Size = New System.Drawing.Size(120, 16)
        Me.lblTip2T.TabIndex = 131
        Me.lblTip2T.Tag = ""
        Me.lblTip2T.Text = "Bebidas"
        Me.lblTip2T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTip2T, "Ventas por Tipo")
        '
        'lblTip2
        '
        Me.lblTip2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTip2.Location = New System.Drawing.Point(152, 24)
        Me.lblTip2.Name = "lblTip2"
        Me.lblTip2.Size = New System.Drawing.Size(80, 16)
        Me.lblTip2.TabIndex = 130
        Me.lblTip2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTip2, "Venta por Tipo")
        '
        'lblTip1T
        '
        Me.lblTip1T.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTip1T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTip1T.Location = New System.Drawing.Point(32, 8)
        Me.lblTip1T.Name = "lblTip1T"
        Me.lblTip1T.Size = New System.Drawing.Size(120, 16)
        Me.lblTip1T.TabIndex = 129
        Me.lblTip1T.Tag = ""
        Me.lblTip1T.Text = "Alimentos"
        Me.lblTip1T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTip1T, "Ventas por Tipo")
        '
        'lblTip1
        '
        Me.lblTip1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTip1.Location = New System.Drawing.Point(152, 8)
        Me.lblTip1.Name = "lblTip1"
        Me.lblTip1.Size = New System.Drawing.Size(80, 16)
        Me.lblTip1.TabIndex = 128
        Me.lblTip1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTip1, "Venta por Tipo")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblPlu02P)
        Me.GroupBox3.Controls.Add(Me.Label61)
        Me.GroupBox3.Controls.Add(Me.Label60)
        Me.GroupBox3.Controls.Add(Me.Label58)
        Me.GroupBox3.Controls.Add(Me.Label57)
        Me.GroupBox3.Controls.Add(Me.Label56)
        Me.GroupBox3.Controls.Add(Me.Label54)
        Me.GroupBox3.Controls.Add(Me.Label53)
        Me.GroupBox3.Controls.Add(Me.Label52)
        Me.GroupBox3.Controls.Add(Me.Label50)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Controls.Add(Me.Label48)
        Me.GroupBox3.Controls.Add(Me.Label47)
        Me.GroupBox3.Controls.Add(Me.Label46)
        Me.GroupBox3.Controls.Add(Me.Label45)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.lblPlu10P)
        Me.GroupBox3.Controls.Add(Me.lblPlu09P)
        Me.GroupBox3.Controls.Add(Me.lblPlu08P)
        Me.GroupBox3.Controls.Add(Me.lblPlu07P)
        Me.GroupBox3.Controls.Add(Me.lblPlu06P)
        Me.GroupBox3.Controls.Add(Me.lblPlu05P)
        Me.GroupBox3.Controls.Add(Me.lblPlu04P)
        Me.GroupBox3.Controls.Add(Me.lblPlu03P)
        Me.GroupBox3.Controls.Add(Me.lblPlu01P)
        Me.GroupBox3.Controls.Add(Me.lblPlu10)
        Me.GroupBox3.Controls.Add(Me.lblPlu10T)
        Me.GroupBox3.Controls.Add(Me.lblPlu09)
        Me.GroupBox3.Controls.Add(Me.lblPlu09T)
        Me.GroupBox3.Controls.Add(Me.lblPlu08)
        Me.GroupBox3.Controls.Add(Me.lblPlu08T)
        Me.GroupBox3.Controls.Add(Me.lblPlu07)
        Me.GroupBox3.Controls.Add(Me.lblPlu07T)
        Me.GroupBox3.Controls.Add(Me.lblPlu06)
        Me.GroupBox3.Controls.Add(Me.lblPlu06T)
        Me.GroupBox3.Controls.Add(Me.lblPlu05)
        Me.GroupBox3.Controls.Add(Me.lblPlu05T)
        Me.GroupBox3.Controls.Add(Me.lblPlu04)
        Me.GroupBox3.Controls.Add(Me.lblPlu04T)
        Me.GroupBox3.Controls.Add(Me.lblPlu03)
        Me.GroupBox3.Controls.Add(Me.lblPlu03T)
        Me.GroupBox3.Controls.Add(Me.lblPlu02)
        Me.GroupBox3.Controls.Add(Me.lblPlu02T)
        Me.GroupBox3.Controls.Add(Me.lblPlu01)
        Me.GroupBox3.Controls.Add(Me.lblPlu01T)
        Me.GroupBox3.Controls.Add(Me.lblPlu20P)
        Me.GroupBox3.Controls.Add(Me.lblPlu19P)
        Me.GroupBox3.Controls.Add(Me.lblPlu18P)
        Me.GroupBox3.Controls.Add(Me.lblPlu17P)
        Me.GroupBox3.Controls.Add(Me.lblPlu15P)
        Me.GroupBox3.Controls.Add(Me.lblPlu14P)
        Me.GroupBox3.Controls.Add(Me.lblPlu13P)
        Me.GroupBox3.Controls.Add(Me.lblPlu12P)
        Me.GroupBox3.Controls.Add(Me.lblPlu11P)
        Me.GroupBox3.Controls.Add(Me.lblPlu20)
        Me.GroupBox3.Controls.Add(Me.lblPlu19)
        Me.GroupBox3.Controls.Add(Me.lblPlu18)
        Me.GroupBox3.Controls.Add(Me.lblPlu17)
        Me.GroupBox3.Controls.Add(Me.lblPlu16)
        Me.GroupBox3.Controls.Add(Me.lblPlu15)
        Me.GroupBox3.Controls.Add(Me.lblPlu14)
        Me.GroupBox3.Controls.Add(Me.lblPlu13)
        Me.GroupBox3.Controls.Add(Me.lblPlu12)
        Me.GroupBox3.Controls.Add(Me.lblPlu11)
        Me.GroupBox3.Controls.Add(Me.lblPlu16P)
        Me.GroupBox3.Controls.Add(Me.lblPlu11T)
        Me.GroupBox3.Controls.Add(Me.lblPlu20T)
        Me.GroupBox3.Controls.Add(Me.lblPlu19T)
        Me.GroupBox3.Controls.Add(Me.lblPlu18T)
        Me.GroupBox3.Controls.Add(Me.lblPlu17T)
        Me.GroupBox3.Controls.Add(Me.lblPlu16T)
        Me.GroupBox3.Controls.Add(Me.lblPlu15T)
        Me.GroupBox3.Controls.Add(Me.lblPlu14T)
        Me.GroupBox3.Controls.Add(Me.lblPlu13T)
        Me.GroupBox3.Controls.Add(Me.lblPlu12T)
        Me.GroupBox3.Location = New System.Drawing.Point(504, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(288, 344)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Plus de Cobro"
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Plus de Cobro")
        '
        'lblPlu02P
        '
        Me.lblPlu02P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu02P.Location = New System.Drawing.Point(160, 32)
        Me.lblPlu02P.Name = "lblPlu02P"
        Me.lblPlu02P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu02P.TabIndex = 170
        Me.lblPlu02P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu02P, "Plu de cobro")
        '
        'Label61
        '
        Me.Label61.ForeColor = System.Drawing.Color.Red
        Me.Label61.Location = New System.Drawing.Point(8, 320)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(24, 16)
        Me.Label61.TabIndex = 169
        Me.Label61.Text = "55"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label61, "Número de concepto de venta")
        '
        'Label60
        '
        Me.Label60.ForeColor = System.Drawing.Color.Red
        Me.Label60.Location = New System.Drawing.Point(8, 304)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(24, 16)
        Me.Label60.TabIndex = 168
        Me.Label60.Text = "54"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label60, "Número de concepto de venta")
        '
        'Label58
        '
        Me.Label58.ForeColor = System.Drawing.Color.Red
        Me.Label58.Location = New System.Drawing.Point(8, 288)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(24, 16)
        Me.Label58.TabIndex = 167
        Me.Label58.Text = "53"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label58, "Número de concepto de venta")
        '
        'Label57
        '
        Me.Label57.ForeColor = System.Drawing.Color.Red
        Me.Label57.Location = New System.Drawing.Point(8, 272)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(24, 16)
        Me.Label57.TabIndex = 166
        Me.Label57.Text = "52"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label57, "Número de concepto de venta")
        '
        'Label56
        '
        Me.Label56.ForeColor = System.Drawing.Color.Red
        Me.Label56.Location = New System.Drawing.Point(8, 256)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(24, 16)
        Me.Label56.TabIndex = 165
        Me.Label56.Text = "51"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label56, "Número de concepto de venta")
        '
        'Label54
        '
        Me.Label54.ForeColor = System.Drawing.Color.Red
        Me.Label54.Location = New System.Drawing.Point(8, 240)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(24, 16)
        Me.Label54.TabIndex = 164
        Me.Label54.Text = "50"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label54, "Número de concepto de venta")
        '
        'Label53
        '
        Me.Label53.ForeColor = System.Drawing.Color.Red
        Me.Label53.Location = New System.Drawing.Point(8, 224)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(24, 16)
        Me.Label53.TabIndex = 163
        Me.Label53.Text = "49"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label53, "Número de concepto de venta")
        '
        'Label52
        '
        Me.Label52.ForeColor = System.Drawing.Color.Red
        Me.Label52.Location = New System.Drawing.Point(8, 208)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(24, 16)
        Me.Label52.TabIndex = 162
        Me.Label52.Text = "48"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label52, "Número de concepto de venta")
        '
        'Label50
        '
        Me.Label50.ForeColor = System.Drawing.Color.Red
        Me.Label50.Location = New System.Drawing.Point(8, 192)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(24, 16)
        Me.Label50.TabIndex = 161
        Me.Label50.Text = "47"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label50, "Número de concepto de venta")
        '
        'Label25
        '
        Me.Label25.ForeColor = System.Drawing.Color.Red
        Me.Label25.Location = New System.Drawing.Point(8, 176)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(24, 16)
        Me.Label25.TabIndex = 160
        Me.Label25.Text = "46"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label25, "Número de concepto de venta")
        '
        'Label49
        '
        Me.Label49.ForeColor = System.Drawing.Color.Red
        Me.Label49.Location = New System.Drawing.Point(8, 160)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(24, 16)
        Me.Label49.TabIndex = 159
        Me.Label49.Text = "45"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label49, "Número de concepto de venta")
        '
        'Label48
        '
        Me.Label48.ForeColor = System.Drawing.Color.Red
        Me.Label48.Location = New System.Drawing.Point(8, 144)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(24, 16)
        Me.Label48.TabIndex = 158
        Me.Label48.Text = "44"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label48, "Número de concepto de venta")
        '
        'Label47
        '
        Me.Label47.ForeColor = System.Drawing.Color.Red
        Me.Label47.Location = New System.Drawing.Point(8, 128)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(24, 16)
        Me.Label47.TabIndex = 157
        Me.Label47.Text = "43"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label47, "Número de concepto de venta")
        '
        'Label46
        '
        Me.Label46.ForeColor = System.Drawing.Color.Red
        Me.Label46.Location = New System.Drawing.Point(8, 112)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(24, 16)
        Me.Label46.TabIndex = 156
        Me.Label46.Text = "42"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label46, "Número de concepto de venta")
        '
        'Label45
        '
        Me.Label45.ForeColor = System.Drawing.Color.Red
        Me.Label45.Location = New System.Drawing.Point(8, 96)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(24, 16)
        Me.Label45.TabIndex = 155
        Me.Label45.Text = "41"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label45, "Número de concepto de venta")
        '
        'Label44
        '
        Me.Label44.ForeColor = System.Drawing.Color.Red
        Me.Label44.Location = New System.Drawing.Point(8, 80)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(24, 16)
        Me.Label44.TabIndex = 154
        Me.Label44.Text = "40"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label44, "Número de concepto de venta")
        '
        'Label43
        '
        Me.Label43.ForeColor = System.Drawing.Color.Red
        Me.Label43.Location = New System.Drawing.Point(8, 64)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(24, 16)
        Me.Label43.TabIndex = 153
        Me.Label43.Text = "39"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label43, "Número de concepto de venta")
        '
        'Label42
        '
        Me.Label42.ForeColor = System.Drawing.Color.Red
        Me.Label42.Location = New System.Drawing.Point(8, 48)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(24, 16)
        Me.Label42.TabIndex = 152
        Me.Label42.Text = "38"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label42, "Número de concepto de venta")
        '
        'Label41
        '
        Me.Label41.ForeColor = System.Drawing.Color.Red
        Me.Label41.Location = New System.Drawing.Point(8, 32)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(24, 16)
        Me.Label41.TabIndex = 151
        Me.Label41.Text = "37"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label41, "Número de concepto de venta")
        '
        'Label40
        '
        Me.Label40.ForeColor = System.Drawing.Color.Red
        Me.Label40.Location = New System.Drawing.Point(8, 16)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(24, 16)
        Me.Label40.TabIndex = 150
        Me.Label40.Text = "36"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label40, "Número de concepto de venta")
        '
        'lblPlu10P
        '
        Me.lblPlu10P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu10P.Location = New System.Drawing.Point(160, 160)
        Me.lblPlu10P.Name = "lblPlu10P"
        Me.lblPlu10P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu10P.TabIndex = 149
        Me.lblPlu10P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu10P, "Plu de cobro")
        '
        'lblPlu09P
        '
        Me.lblPlu09P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu09P.Location = New System.Drawing.Point(160, 144)
        Me.lblPlu09P.Name = "lblPlu09P"
        Me.lblPlu09P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu09P.TabIndex = 148
        Me.lblPlu09P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu09P, "Plu de cobro")
        '
        'lblPlu08P
        '
        Me.lblPlu08P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu08P.Location = New System.Drawing.Point(160, 128)
        Me.lblPlu08P.Name = "lblPlu08P"
        Me.lblPlu08P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu08P.TabIndex = 147
        Me.lblPlu08P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu08P, "Plu de cobro")
        '
        'lblPlu07P
        '
        Me.lblPlu07P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu07P.Location = New System.Drawing.Point(160, 112)
        Me.lblPlu07P.Name = "lblPlu07P"
        Me.lblPlu07P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu07P.TabIndex = 146
        Me.lblPlu07P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu07P, "Plu de cobro")
        '
        'lblPlu06P
        '
        Me.lblPlu06P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu06P.Location = New System.Drawing.Point(160, 96)
        Me.lblPlu06P.Name = "lblPlu06P"
        Me.lblPlu06P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu06P.TabIndex = 145
        Me.lblPlu06P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu06P, "Plu de cobro")
        '
        'lblPlu05P
        '
        Me.lblPlu05P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu05P.Location = New System.Drawing.Point(160, 80)
        Me.lblPlu05P.Name = "lblPlu05P"
        Me.lblPlu05P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu05P.TabIndex = 144
        Me.lblPlu05P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu05P, "Plu de cobro")
        '
        'lblPlu04P
        '
        Me.lblPlu04P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu04P.Location = New System.Drawing.Point(160, 64)
        Me.lblPlu04P.Name = "lblPlu04P"
        Me.lblPlu04P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu04P.TabIndex = 143
        Me.lblPlu04P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu04P, "Plu de cobro")
        '
        'lblPlu03P
        '
        Me.lblPlu03P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu03P.Location = New System.Drawing.Point(160, 48)
        Me.lblPlu03P.Name = "lblPlu03P"
        Me.lblPlu03P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu03P.TabIndex = 142
        Me.lblPlu03P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu03P, "Plu de cobro")
        '
        'lblPlu01P
        '
        Me.lblPlu01P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu01P.Location = New System.Drawing.Point(160, 16)
        Me.lblPlu01P.Name = "lblPlu01P"
        Me.lblPlu01P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu01P.TabIndex = 140
        Me.lblPlu01P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu01P, "Plu de cobro")
        '
        'lblPlu10
        '
        Me.lblPlu10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu10.Location = New System.Drawing.Point(200, 160)
        Me.lblPlu10.Name = "lblPlu10"
        Me.lblPlu10.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu10.TabIndex = 31
        Me.lblPlu10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu10, "Importe cobrado")
        '
        'lblPlu10T
        '
        Me.lblPlu10T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu10T.Location = New System.Drawing.Point(32, 160)
        Me.lblPlu10T.Name = "lblPlu10T"
        Me.lblPlu10T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu10T.TabIndex = 139
        Me.lblPlu10T.Text = "Plu de cobro"
        Me.lblPlu10T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu10T, "Plu de cobro")
        '
        'lblPlu09
        '
        Me.lblPlu09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu09.Location = New System.Drawing.Point(200, 144)
        Me.lblPlu09.Name = "lblPlu09"
        Me.lblPlu09.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu09.TabIndex = 30
        Me.lblPlu09.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu09, "Importe cobrado")
        '
        'lblPlu09T
        '
        Me.lblPlu09T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu09T.Location = New System.Drawing.Point(32, 144)
        Me.lblPlu09T.Name = "lblPlu09T"
        Me.lblPlu09T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu09T.TabIndex = 137
        Me.lblPlu09T.Text = "Plu de cobro"
        Me.lblPlu09T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu09T, "Plu de cobro")
        '
        'lblPlu08
        '
        Me.lblPlu08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu08.Location = New System.Drawing.Point(200, 128)
        Me.lblPlu08.Name = "lblPlu08"
        Me.lblPlu08.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu08.TabIndex = 29
        Me.lblPlu08.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu08, "Importe cobrado")
        '
        'lblPlu08T
        '
        Me.lblPlu08T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu08T.Location = New System.Drawing.Point(32, 128)
        Me.lblPlu08T.Name = "lblPlu08T"
        Me.lblPlu08T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu08T.TabIndex = 135
        Me.lblPlu08T.Text = "Plu de cobro"
        Me.lblPlu08T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu08T, "Plu de cobro")
        '
        'lblPlu07
        '
        Me.lblPlu07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu07.Location = New System.Drawing.Point(200, 112)
        Me.lblPlu07.Name = "lblPlu07"
        Me.lblPlu07.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu07.TabIndex = 28
        Me.lblPlu07.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu07, "Importe cobrado")
        '
        'lblPlu07T
        '
        Me.lblPlu07T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu07T.Location = New System.Drawing.Point(32, 112)
        Me.lblPlu07T.Name = "lblPlu07T"
        Me.lblPlu07T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu07T.TabIndex = 133
        Me.lblPlu07T.Text = "Plu de cobro"
        Me.lblPlu07T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu07T, "Plu de cobro")
        '
        'lblPlu06
        '
        Me.lblPlu06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu06.Location = New System.Drawing.Point(200, 96)
        Me.lblPlu06.Name = "lblPlu06"
        Me.lblPlu06.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu06.TabIndex = 27
        Me.lblPlu06.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu06, "Importe cobrado")
        '
        'lblPlu06T
        '
        Me.lblPlu06T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu06T.Location = New System.Drawing.Point(32, 96)
        Me.lblPlu06T.Name = "lblPlu06T"
        Me.lblPlu06T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu06T.TabIndex = 131
        Me.lblPlu06T.Text = "Plu de cobro"
        Me.lblPlu06T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu06T, "Plu de cobro")
        '
        'lblPlu05
        '
        Me.lblPlu05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu05.Location = New System.Drawing.Point(200, 80)
        Me.lblPlu05.Name = "lblPlu05"
        Me.lblPlu05.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu05.TabIndex = 26
        Me.lblPlu05.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu05, "Importe cobrado")
        '
        'lblPlu05T
        '
        Me.lblPlu05T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu05T.Location = New System.Drawing.Point(32, 80)
        Me.lblPlu05T.Name = "lblPlu05T"
        Me.lblPlu05T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu05T.TabIndex = 129
        Me.lblPlu05T.Text = "Plu de cobro"
        Me.lblPlu05T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu05T, "Plu de cobro")
        '
        'lblPlu04
        '
        Me.lblPlu04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu04.Location = New System.Drawing.Point(200, 64)
        Me.lblPlu04.Name = "lblPlu04"
        Me.lblPlu04.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu04.TabIndex = 25
        Me.lblPlu04.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu04, "Importe cobrado")
        '
        'lblPlu04T
        '
        Me.lblPlu04T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu04T.Location = New System.Drawing.Point(32, 64)
        Me.lblPlu04T.Name = "lblPlu04T"
        Me.lblPlu04T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu04T.TabIndex = 127
        Me.lblPlu04T.Text = "Plu de cobro"
        Me.lblPlu04T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu04T, "Plu de cobro")
        '
        'lblPlu03
        '
        Me.lblPlu03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu03.Location = New System.Drawing.Point(200, 48)
        Me.lblPlu03.Name = "lblPlu03"
        Me.lblPlu03.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu03.TabIndex = 24
        Me.lblPlu03.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu03, "Importe cobrado")
        '
        'lblPlu03T
        '
        Me.lblPlu03T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu03T.Location = New System.Drawing.Point(32, 48)
        Me.lblPlu03T.Name = "lblPlu03T"
        Me.lblPlu03T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu03T.TabIndex = 125
        Me.lblPlu03T.Text = "Plu de cobro"
        Me.lblPlu03T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu03T, "Plu de cobro")
        '
        'lblPlu02
        '
        Me.lblPlu02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu02.Location = New System.Drawing.Point(200, 32)
        Me.lblPlu02.Name = "lblPlu02"
        Me.lblPlu02.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu02.TabIndex = 23
        Me.lblPlu02.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu02, "Importe cobrado")
        '
        'lblPlu02T
        '
        Me.lblPlu02T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu02T.Location = New System.Drawing.Point(32, 32)
        Me.lblPlu02T.Name = "lblPlu02T"
        Me.lblPlu02T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu02T.TabIndex = 123
        Me.lblPlu02T.Text = "Plu de cobro"
        Me.lblPlu02T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu02T, "Plu de cobro")
        '
        'lblPlu01
        '
        Me.lblPlu01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu01.Location = New System.Drawing.Point(200, 16)
        Me.lblPlu01.Name = "lblPlu01"
        Me.lblPlu01.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu01.TabIndex = 22
        Me.lblPlu01.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu01, "Importe cobrado")
        '
        'lblPlu01T
        '
        Me.lblPlu01T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu01T.Location = New System.Drawing.Point(32, 16)
        Me.lblPlu01T.Name = "lblPlu01T"
        Me.lblPlu01T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu01T.TabIndex = 121
        Me.lblPlu01T.Text = "Plu de cobro"
        Me.lblPlu01T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu01T, "Plu de cobro")
        '
        'lblPlu20P
        '
        Me.lblPlu20P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu20P.Location = New System.Drawing.Point(160, 320)
        Me.lblPlu20P.Name = "lblPlu20P"
        Me.lblPlu20P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu20P.TabIndex = 159
        Me.lblPlu20P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu20P, "Plu de cobro")
        '
        'lblPlu19P
        '
        Me.lblPlu19P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu19P.Location = New System.Drawing.Point(160, 304)
        Me.lblPlu19P.Name = "lblPlu19P"
        Me.lblPlu19P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu19P.TabIndex = 158
        Me.lblPlu19P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu19P, "Plu de cobro")
        '
        'lblPlu18P
        '
        Me.lblPlu18P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu18P.Location = New System.Drawing.Point(160, 288)
        Me.lblPlu18P.Name = "lblPlu18P"
        Me.lblPlu18P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu18P.TabIndex = 157
        Me.lblPlu18P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu18P, "Plu de cobro")
        '
        'lblPlu17P
        '
        Me.lblPlu17P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu17P.Location = New System.Drawing.Point(160, 272)
        Me.lblPlu17P.Name = "lblPlu17P"
        Me.lblPlu17P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu17P.TabIndex = 156
        Me.lblPlu17P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu17P, "Plu de cobro")
        '
        'lblPlu15P
        '
        Me.lblPlu15P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu15P.Location = New System.Drawing.Point(160, 240)
        Me.lblPlu15P.Name = "lblPlu15P"
        Me.lblPlu15P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu15P.TabIndex = 154
        Me.lblPlu15P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu15P, "Plu de cobro")
        '
        'lblPlu14P
        '
        Me.lblPlu14P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu14P.Location = New System.Drawing.Point(160, 224)
        Me.lblPlu14P.Name = "lblPlu14P"
        Me.lblPlu14P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu14P.TabIndex = 153
        Me.lblPlu14P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu14P, "Plu de cobro")
        '
        'lblPlu13P
        '
        Me.lblPlu13P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu13P.Location = New System.Drawing.Point(160, 208)
        Me.lblPlu13P.Name = "lblPlu13P"
        Me.lblPlu13P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu13P.TabIndex = 152
        Me.lblPlu13P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu13P, "Plu de cobro")
        '
        'lblPlu12P
        '
        Me.lblPlu12P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu12P.Location = New System.Drawing.Point(160, 192)
        Me.lblPlu12P.Name = "lblPlu12P"
        Me.lblPlu12P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu12P.TabIndex = 151
        Me.lblPlu12P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu12P, "Plu de cobro")
        '
        'lblPlu11P
        '
        Me.lblPlu11P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu11P.Location = New System.Drawing.Point(160, 176)
        Me.lblPlu11P.Name = "lblPlu11P"
        Me.lblPlu11P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu11P.TabIndex = 150
        Me.lblPlu11P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu11P, "Plu de cobro")
        '
        'lblPlu20
        '
        Me.lblPlu20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu20.Location = New System.Drawing.Point(200, 320)
        Me.lblPlu20.Name = "lblPlu20"
        Me.lblPlu20.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu20.TabIndex = 41
        Me.lblPlu20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu20, "Importe cobrado")
        '
        'lblPlu19
        '
        Me.lblPlu19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu19.Location = New System.Drawing.Point(200, 304)
        Me.lblPlu19.Name = "lblPlu19"
        Me.lblPlu19.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu19.TabIndex = 40
        Me.lblPlu19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu19, "Importe cobrado")
        '
        'lblPlu18
        '
        Me.lblPlu18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu18.Location = New System.Drawing.Point(200, 288)
        Me.lblPlu18.Name = "lblPlu18"
        Me.lblPlu18.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu18.TabIndex = 39
        Me.lblPlu18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu18, "Importe cobrado")
        '
        'lblPlu17
        '
        Me.lblPlu17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu17.Location = New System.Drawing.Point(200, 272)
        Me.lblPlu17.Name = "lblPlu17"
        Me.lblPlu17.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu17.TabIndex = 38
        Me.lblPlu17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu17, "Importe cobrado")
        '
        'lblPlu16
        '
        Me.lblPlu16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu16.Location = New System.Drawing.Point(200, 256)
        Me.lblPlu16.Name = "lblPlu16"
        Me.lblPlu16.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu16.TabIndex = 37
        Me.lblPlu16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu16, "Importe cobrado")
        '
        'lblPlu15
        '
        Me.lblPlu15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu15.Location = New System.Drawing.Point(200, 240)
        Me.lblPlu15.Name = "lblPlu15"
        Me.lblPlu15.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu15.TabIndex = 36
        Me.lblPlu15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu15, "Importe cobrado")
        '
        'lblPlu14
        '
        Me.lblPlu14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu14.Location = New System.Drawing.Point(200, 224)
        Me.lblPlu14.Name = "lblPlu14"
        Me.lblPlu14.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu14.TabIndex = 35
        Me.lblPlu14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu14, "Importe cobrado")
        '
        'lblPlu13
        '
        Me.lblPlu13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu13.Location = New System.Drawing.Point(200, 208)
        Me.lblPlu13.Name = "lblPlu13"
        Me.lblPlu13.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu13.TabIndex = 34
        Me.lblPlu13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu13, "Importe cobrado")
        '
        'lblPlu12
        '
        Me.lblPlu12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu12.Location = New System.Drawing.Point(200, 192)
        Me.lblPlu12.Name = "lblPlu12"
        Me.lblPlu12.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu12.TabIndex = 33
        Me.lblPlu12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu12, "Importe cobrado")
        '
        'lblPlu11
        '
        Me.lblPlu11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu11.Location = New System.Drawing.Point(200, 176)
        Me.lblPlu11.Name = "lblPlu11"
        Me.lblPlu11.Size = New System.Drawing.Size(80, 16)
        Me.lblPlu11.TabIndex = 32
        Me.lblPlu11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu11, "Importe cobrado")
        '
        'lblPlu16P
        '
        Me.lblPlu16P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu16P.Location = New System.Drawing.Point(160, 256)
        Me.lblPlu16P.Name = "lblPlu16P"
        Me.lblPlu16P.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu16P.TabIndex = 155
        Me.lblPlu16P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlu16P, "Plu de cobro")
        '
        'lblPlu11T
        '
        Me.lblPlu11T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu11T.Location = New System.Drawing.Point(32, 176)
        Me.lblPlu11T.Name = "lblPlu11T"
        Me.lblPlu11T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu11T.TabIndex = 121
        Me.lblPlu11T.Text = "Plu de cobro"
        Me.lblPlu11T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu11T, "Plu de cobro")
        '
        'lblPlu20T
        '
        Me.lblPlu20T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu20T.Location = New System.Drawing.Point(32, 320)
        Me.lblPlu20T.Name = "lblPlu20T"
        Me.lblPlu20T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu20T.TabIndex = 139
        Me.lblPlu20T.Text = "Iva de anticipos"
        Me.lblPlu20T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu20T, "Iva de anticipos")
        '
        'lblPlu19T
        '
        Me.lblPlu19T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu19T.Location = New System.Drawing.Point(32, 304)
        Me.lblPlu19T.Name = "lblPlu19T"
        Me.lblPlu19T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu19T.TabIndex = 137
        Me.lblPlu19T.Text = "Anticipos"
        Me.lblPlu19T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu19T, "Anticipos")
        '
        'lblPlu18T
        '
        Me.lblPlu18T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu18T.Location = New System.Drawing.Point(32, 288)
        Me.lblPlu18T.Name = "lblPlu18T"
        Me.lblPlu18T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu18T.TabIndex = 135
        Me.lblPlu18T.Text = "Plu de cobro"
        Me.lblPlu18T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu18T, "Plu de cobro")
        '
        'lblPlu17T
        '
        Me.lblPlu17T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu17T.Location = New System.Drawing.Point(32, 272)
        Me.lblPlu17T.Name = "lblPlu17T"
        Me.lblPlu17T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu17T.TabIndex = 133
        Me.lblPlu17T.Text = "Plu de cobro"
        Me.lblPlu17T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu17T, "Plu de cobro")
        '
        'lblPlu16T
        '
        Me.lblPlu16T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu16T.Location = New System.Drawing.Point(32, 256)
        Me.lblPlu16T.Name = "lblPlu16T"
        Me.lblPlu16T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu16T.TabIndex = 131
        Me.lblPlu16T.Text = "Plu de cobro"
        Me.lblPlu16T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu16T, "Plu de cobro")
        '
        'lblPlu15T
        '
        Me.lblPlu15T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu15T.Location = New System.Drawing.Point(32, 240)
        Me.lblPlu15T.Name = "lblPlu15T"
        Me.lblPlu15T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu15T.TabIndex = 129
        Me.lblPlu15T.Text = "Plu de cobro"
        Me.lblPlu15T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu15T, "Plu de cobro")
        '
        'lblPlu14T
        '
        Me.lblPlu14T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu14T.Location = New System.Drawing.Point(32, 224)
        Me.lblPlu14T.Name = "lblPlu14T"
        Me.lblPlu14T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu14T.TabIndex = 127
        Me.lblPlu14T.Text = "Plu de cobro"
        Me.lblPlu14T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu14T, "Plu de cobro")
        '
        'lblPlu13T
        '
        Me.lblPlu13T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu13T.Location = New System.Drawing.Point(32, 208)
        Me.lblPlu13T.Name = "lblPlu13T"
        Me.lblPlu13T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu13T.TabIndex = 125
        Me.lblPlu13T.Text = "Plu de cobro"
        Me.lblPlu13T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu13T, "Plu de cobro")
        '
        'lblPlu12T
        '
        Me.lblPlu12T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlu12T.Location = New System.Drawing.Point(32, 192)
        Me.lblPlu12T.Name = "lblPlu12T"
        Me.lblPlu12T.Size = New System.Drawing.Size(128, 16)
        Me.lblPlu12T.TabIndex = 123
        Me.lblPlu12T.Text = "Plu de cobro"
        Me.lblPlu12T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu12T, "Plu de cobro")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label35)
        Me.GroupBox6.Controls.Add(Me.Label34)
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Controls.Add(Me.lbl97T)
        Me.GroupBox6.Controls.Add(Me.Label75)
        Me.GroupBox6.Controls.Add(Me.lbl97)
        Me.GroupBox6.Controls.Add(Me.lbl96T)
        Me.GroupBox6.Controls.Add(Me.Label67)
        Me.GroupBox6.Controls.Add(Me.lbl96)
        Me.GroupBox6.Controls.Add(Me.lbl95T)
        Me.GroupBox6.Controls.Add(Me.Label55)
        Me.GroupBox6.Controls.Add(Me.lbl95)
        Me.GroupBox6.Controls.Add(Me.lbl99T)
        Me.GroupBox6.Controls.Add(Me.Label59)
        Me.GroupBox6.Controls.Add(Me.lbl99)
        Me.GroupBox6.Controls.Add(Me.lbl98T)
        Me.GroupBox6.Controls.Add(Me.Label51)
        Me.GroupBox6.Controls.Add(Me.lbl98)
        Me.GroupBox6.Controls.Add(Me.lbl94T)
        Me.GroupBox6.Controls.Add(Me.lbl93T)
        Me.GroupBox6.Controls.Add(Me.lbl92T)
        Me.GroupBox6.Controls.Add(Me.lbl91T)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.lbl94)
        Me.GroupBox6.Controls.Add(Me.lbl93)
        Me.GroupBox6.Controls.Add(Me.lbl92)
        Me.GroupBox6.Controls.Add(Me.lbl91)
        Me.GroupBox6.Location = New System.Drawing.Point(256, 16)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(240, 168)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Formas de Pago"
        Me.ToolTip1.SetToolTip(Me.GroupBox6, "Formas de Pago")
        '
        'Label35
        '
        Me.Label35.ForeColor = System.Drawing.Color.Red
        Me.Label35.Location = New System.Drawing.Point(8, 144)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(24, 16)
        Me.Label35.TabIndex = 155
        Me.Label35.Text = "25"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label35, "Número de concepto de venta")
        '
        'Label34
        '
        Me.Label34.ForeColor = System.Drawing.Color.Red
        Me.Label34.Location = New System.Drawing.Point(8, 128)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(24, 16)
        Me.Label34.TabIndex = 154
        Me.Label34.Text = "24"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label34, "Número de concepto de venta")
        '
        'Label33
        '
        Me.Label33.ForeColor = System.Drawing.Color.Red
        Me.Label33.Location = New System.Drawing.Point(8, 112)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(24, 16)
        Me.Label33.TabIndex = 153
        Me.Label33.Text = "23"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label33, "Número de concepto de venta")
        '
        'Label32
        '
        Me.Label32.ForeColor = System.Drawing.Color.Red
        Me.Label32.Location = New System.Drawing.Point(8, 96)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(24, 16)
        Me.Label32.TabIndex = 152
        Me.Label32.Text = "22"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label32, "Número de concepto de venta")
        '
        'Label31
        '
        Me.Label31.ForeColor = System.Drawing.Color.Red
        Me.Label31.Location = New System.Drawing.Point(8, 80)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(24, 16)
        Me.Label31.TabIndex = 151
        Me.Label31.Text = "21"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label31, "Número de concepto de venta")
        '
        'Label30
        '
        Me.Label30.ForeColor = System.Drawing.Color.Red
        Me.Label30.Location = New System.Drawing.Point(8, 64)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(24, 16)
        Me.Label30.TabIndex = 150
        Me.Label30.Text = "20"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label30, "Número de concepto de venta")
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.Color.Red
        Me.Label29.Location = New System.Drawing.Point(8, 48)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(24, 16)
        Me.Label29.TabIndex = 149
        Me.Label29.Text = "19"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label29, "Número de concepto de venta")
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.Color.Red
        Me.Label28.Location = New System.Drawing.Point(8, 32)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(24, 16)
        Me.Label28.TabIndex = 148
        Me.Label28.Text = "18"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label28, "Número de concepto de venta")
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.Color.Red
        Me.Label27.Location = New System.Drawing.Point(8, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 16)
        Me.Label27.TabIndex = 147
        Me.Label27.Text = "17"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label27, "Número de concepto de venta")
        '
        'lbl97T
        '
        Me.lbl97T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl97T.Location = New System.Drawing.Point(32, 112)
        Me.lbl97T.Name = "lbl97T"
        Me.lbl97T.Size = New System.Drawing.Size(104, 16)
        Me.lbl97T.TabIndex = 143
        Me.lbl97T.Text = "Ent/Sal Efe"
        Me.lbl97T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lbl97T, "Certificados")
        '
        'Label75
        '
        Me.Label75.ForeColor = System.Drawing.Color.Blue
        Me.Label75.Location = New System.Drawing.Point(128, 112)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(24, 16)
        Me.Label75.TabIndex = 142
        Me.Label75.Text = "97"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl97
        '
        Me.lbl97.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl97.Location = New System.Drawing.Point(152, 112)
        Me.lbl97.Name = "lbl97"
        Me.lbl97.Size = New System.Drawing.Size(80, 16)
        Me.lbl97.TabIndex = 19
        Me.lbl97.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl97, "Certificados")
        '
        'lbl96T
        '
        Me.lbl96T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl96T.Location = New System.Drawing.Point(32, 96)
        Me.lbl96T.Name = "lbl96T"
        Me.lbl96T.Size = New System.Drawing.Size(104, 16)
        Me.lbl96T.TabIndex = 139
        Me.lbl96T.Text = "Recompensas"
        Me.lbl96T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lbl96T, "Salida de efectivo")
        '
        'Label67
        '
        Me.Label67.ForeColor = System.Drawing.Color.Blue
        Me.Label67.Location = New System.Drawing.Point(128, 96)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(24, 16)
        Me.Label67.TabIndex = 138
        Me.Label67.Text = "96"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl96
        '
        Me.lbl96.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl96.Location = New System.Drawing.Point(152, 96)
        Me.lbl96.Name = "lbl96"
        Me.lbl96.Size = New System.Drawing.Size(80, 16)
        Me.lbl96.TabIndex = 18
        Me.lbl96.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl96, "Salidas de efectivo")
        '
        'lbl95T
        '
        Me.lbl95T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl95T.Location = New System.Drawing.Point(32, 80)
        Me.lbl95T.Name = "lbl95T"
        Me.lbl95T.Size = New System.Drawing.Size(104, 16)
        Me.lbl95T.TabIndex = 135
        Me.lbl95T.Text = "Certificados"
        Me.lbl95T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lbl95T, "Entrada de efectivo")
        '
        'Label55
        '
        Me.Label55.ForeColor = System.Drawing.Color.Blue
        Me.Label55.Location = New System.Drawing.Point(128, 80)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(24, 16)
        Me.Label55.TabIndex = 134
        Me.Label55.Text = "95"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl95
        '
        Me.lbl95.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl95.Location = New System.Drawing.Point(152, 80)
        Me.lbl95.Name = "lbl95"
        Me.lbl95.Size = New System.Drawing.Size(80, 16)
        Me.lbl95.TabIndex = 17
        Me.lbl95.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl95, "Entradas de efectivo")
        '
        'lbl99T
        '
        Me.lbl99T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl99T.Location = New System.Drawing.Point(32, 144)
        Me.lbl99T.Name = "lbl99T"
        Me.lbl99T.Size = New System.Drawing.Size(104, 16)
        Me.lbl99T.TabIndex = 124
        Me.lbl99T.Text = "Vales, cupones"
        Me.lbl99T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lbl99T, "Vales y cupones")
        '
        'Label59
        '
        Me.Label59.ForeColor = System.Drawing.Color.Blue
        Me.Label59.Location = New System.Drawing.Point(128, 144)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(24, 16)
        Me.Label59.TabIndex = 123
        Me.Label59.Text = "99"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl99
        '
        Me.lbl99.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl99.Location = New System.Drawing.Point(152, 144)
        Me.lbl99.Name = "lbl99"
        Me.lbl99.Size = New System.Drawing.Size(80, 16)
        Me.lbl99.TabIndex = 21
        Me.lbl99.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl99, "Vales y cupones")
        '
        'lbl98T
        '
        Me.lbl98T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl98T.Location = New System.Drawing.Point(32, 128)
        Me.lbl98T.Name = "lbl98T"
        Me.lbl98T.Size = New System.Drawing.Size(104, 16)
        Me.lbl98T.TabIndex = 120
        Me.lbl98T.Text = "Cargo a cuartos"
        Me.lbl98T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lbl98T, "Cargo a cuartos")
        '
        'Label51
        '
        Me.Label51.ForeColor = System.Drawing.Color.Blue
        Me.Label51.Location = New System.Drawing.Point(128, 128)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(24, 16)
        Me.Label51.TabIndex = 119
        Me.Label51.Text = "98"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl98
        '
        Me.lbl98.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl98.Location = New System.Drawing.Point(152, 128)
        Me.lbl98.Name = "lbl98"
        Me.lbl98.Size = New System.Drawing.Size(80, 16)
        Me.lbl98.TabIndex = 20
        Me.lbl98.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl98, "Cargo a cuartos")
        '
        'lbl94T
        '
        Me.lbl94T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl94T.Location = New System.Drawing.Point(32, 64)
        Me.lbl94T.Name = "lbl94T"
        Me.lbl94T.Size = New System.Drawing.Size(104, 16)
        Me.lbl94T.TabIndex = 109
        Me.lbl94T.Text = "Cort y Desc"
        Me.lbl94T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lbl94T, "Cortesias y descuentos")
        '
        'lbl93T
        '
        Me.lbl93T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl93T.Location = New System.Drawing.Point(32, 48)
        Me.lbl93T.Name = "lbl93T"
        Me.lbl93T.Size = New System.Drawing.Size(104, 16)
        Me.lbl93T.TabIndex = 108
        Me.lbl93T.Text = "Crédito"
        Me.lbl93T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lbl93T, "Crédito")
        '
        'lbl92T
        '
        Me.lbl92T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl92T.Location = New System.Drawing.Point(32, 32)
        Me.lbl92T.Name = "lbl92T"
        Me.lbl92T.Size = New System.Drawing.Size(104, 16)
        Me.lbl92T.TabIndex = 107
        Me.lbl92T.Text = "Tarjetas de crédito"
        Me.lbl92T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lbl92T, "Tarjetas de crédito")
        '
        'lbl91T
        '
        Me.lbl91T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl91T.Location = New System.Drawing.Point(32, 16)
        Me.lbl91T.Name = "lbl91T"
        Me.lbl91T.Size = New System.Drawing.Size(104, 16)
        Me.lbl91T.TabIndex = 106
        Me.lbl91T.Text = "Efectivo"
        Me.lbl91T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lbl91T, "Efectivo")
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.Location = New System.Drawing.Point(128, 64)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 16)
        Me.Label18.TabIndex = 103
        Me.Label18.Text = "94"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.Location = New System.Drawing.Point(128, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 16)
        Me.Label17.TabIndex = 102
        Me.Label17.Text = "93"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(128, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 16)
        Me.Label10.TabIndex = 101
        Me.Label10.Text = "92"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(128, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 16)
        Me.Label8.TabIndex = 100
        Me.Label8.Text = "91"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl94
        '
        Me.lbl94.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl94.Location = New System.Drawing.Point(152, 64)
        Me.lbl94.Name = "lbl94"
        Me.lbl94.Size = New System.Drawing.Size(80, 16)
        Me.lbl94.TabIndex = 16
        Me.lbl94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl94, "Cortesías y descuentos")
        '
        'lbl93
        '
        Me.lbl93.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl93.Location = New System.Drawing.Point(152, 48)
        Me.lbl93.Name = "lbl93"
        Me.lbl93.Size = New System.Drawing.Size(80, 16)
        Me.lbl93.TabIndex = 15
        Me.lbl93.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl93, "Crédito de la casa")
        '
        'lbl92
        '
        Me.lbl92.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl92.Location = New System.Drawing.Point(152, 32)
        Me.lbl92.Name = "lbl92"
        Me.lbl92.Size = New System.Drawing.Size(80, 16)
        Me.lbl92.TabIndex = 14
        Me.lbl92.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl92, "Tarjetas de crédito")
        '
        'lbl91
        '
        Me.lbl91.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl91.Location = New System.Drawing.Point(152, 16)
        Me.lbl91.Name = "lbl91"
        Me.lbl91.Size = New System.Drawing.Size(80, 16)
        Me.lbl91.TabIndex = 13
        Me.lbl91.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl91, "Efectivo")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblSup7T)
        Me.GroupBox2.Controls.Add(Me.lblSup6T)
        Me.GroupBox2.Controls.Add(Me.lblSup5T)
        Me.GroupBox2.Controls.Add(Me.lblSup4T)
        Me.GroupBox2.Controls.Add(Me.lblSup3T)
        Me.GroupBox2.Controls.Add(Me.lblSup2T)
        Me.GroupBox2.Controls.Add(Me.lblSup1T)
        Me.GroupBox2.Controls.Add(Me.lblSup8)
        Me.GroupBox2.Controls.Add(Me.lblSup7)
        Me.GroupBox2.Controls.Add(Me.lblSup6)
        Me.GroupBox2.Controls.Add(Me.lblSup5)
        Me.GroupBox2.Controls.Add(Me.lblSup4)
        Me.GroupBox2.Controls.Add(Me.lblSup3)
        Me.GroupBox2.Controls.Add(Me.lblSup2)
        Me.GroupBox2.Controls.Add(Me.lblSup1)
        Me.GroupBox2.Controls.Add(Me.lblSup8T)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(240, 152)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ventas"
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Ventas por Supercategoría")
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(137, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(15, 16)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "8"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(140, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(12, 16)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "7"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(140, 96)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(12, 16)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "6"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(140, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(12, 16)
        Me.Label20.TabIndex = 37
        Me.Label20.Text = "5"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(140, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(12, 16)
        Me.Label21.TabIndex = 36
        Me.Label21.Text = "4"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(140, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(12, 16)
        Me.Label22.TabIndex = 35
        Me.Label22.Text = "3"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.Location = New System.Drawing.Point(140, 32)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(12, 16)
        Me.Label37.TabIndex = 24
        Me.Label37.Text = "2"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.ForeColor = System.Drawing.Color.Blue
        Me.Label39.Location = New System.Drawing.Point(140, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(12, 16)
        Me.Label39.TabIndex = 23
        Me.Label39.Text = "1"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(8, 128)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 16)
        Me.Label13.TabIndex = 64
        Me.Label13.Text = "08"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Número de concepto de venta")
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(8, 112)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(24, 16)
        Me.Label12.TabIndex = 63
        Me.Label12.Text = "07"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label12, "Número de concepto de venta")
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(8, 96)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 16)
        Me.Label11.TabIndex = 62
        Me.Label11.Text = "06"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label11, "Número de concepto de venta")
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(8, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "05"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "Número de concepto de venta")
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(8, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 60
        Me.Label5.Text = "04"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label5, "Número de concepto de venta")
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "03"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Número de concepto de venta")
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "02"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Número de concepto de venta")
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "01"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Número de concepto de venta")
        '
        'lblSup7T
        '
        Me.lblSup7T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSup7T.Location = New System.Drawing.Point(32, 112)
        Me.lblSup7T.Name = "lblSup7T"
        Me.lblSup7T.Size = New System.Drawing.Size(112, 16)
        Me.lblSup7T.TabIndex = 55
        Me.lblSup7T.Text = "Ventas Sup"
        Me.lblSup7T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSup7T, "Ventas por supercategoria")
        '
        'lblSup6T
        '
        Me.lblSup6T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSup6T.Location = New System.Drawing.Point(32, 96)
        Me.lblSup6T.Name = "lblSup6T"
        Me.lblSup6T.Size = New System.Drawing.Size(112, 16)
        Me.lblSup6T.TabIndex = 54
        Me.lblSup6T.Text = "Ventas Sup"
        Me.lblSup6T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSup6T, "Ventas por supercategoria")
        '
        'lblSup5T
        '
        Me.lblSup5T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSup5T.Location = New System.Drawing.Point(32, 80)
        Me.lblSup5T.Name = "lblSup5T"
        Me.lblSup5T.Size = New System.Drawing.Size(112, 16)
        Me.lblSup5T.TabIndex = 53
        Me.lblSup5T.Text = "Ventas Sup"
        Me.lblSup5T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSup5T, "Ventas por supercategoria")
        '
        'lblSup4T
        '
        Me.lblSup4T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSup4T.Location = New System.Drawing.Point(32, 64)
        Me.lblSup4T.Name = "lblSup4T"
        Me.lblSup4T.Size = New System.Drawing.Size(112, 16)
        Me.lblSup4T.TabIndex = 52
        Me.lblSup4T.Text = "Ventas Sup"
        Me.lblSup4T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSup4T, "Ventas por supercategoria")
        '
        'lblSup3T
        '
        Me.lblSup3T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSup3T.Location = New System.Drawing.Point(32, 48)
        Me.lblSup3T.Name = "lblSup3T"
        Me.lblSup3T.Size = New System.Drawing.Size(112, 16)
        Me.lblSup3T.TabIndex = 51
        Me.lblSup3T.Text = "Ventas Sup"
        Me.lblSup3T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSup3T, "Ventas por supercategoria")
        '
        'lblSup2T
        '
        Me.lblSup2T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSup2T.Location = New System.Drawing.Point(32, 32)
        Me.lblSup2T.Name = "lblSup2T"
        Me.lblSup2T.Size = New System.Drawing.Size(112, 16)
        Me.lblSup2T.TabIndex = 50
        Me.lblSup2T.Text = "Ventas Sup"
        Me.lblSup2T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSup2T, "Ventas por supercategoria")
        '
        'lblSup1T
        '
        Me.lblSup1T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSup1T.Location = New System.Drawing.Point(32, 16)
        Me.lblSup1T.Name = "lblSup1T"
        Me.lblSup1T.Size = New System.Drawing.Size(112, 16)
        Me.lblSup1T.TabIndex = 49
        Me.lblSup1T.Text = "Ventas Sup"
        Me.lblSup1T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSup1T, "Ventas por supercategoria")
        '
        'lblSup8
        '
        Me.lblSup8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSup8.Location = New System.Drawing.Point(152, 128)
        Me.lblSup8.Name = "lblSup8"
        Me.lblSup8.Size = New System.Drawing.Size(80, 16)
        Me.lblSup8.TabIndex = 7
        Me.lblSup8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSup8, "Importe de venta de la supercategoría")
        '
        'lblSup7
        '
        Me.lblSup7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSup7.Location = New System.Drawing.Point(152, 112)
        Me.lblSup7.Name = "lblSup7"
        Me.lblSup7.Size = New System.Drawing.Size(80, 16)
        Me.lblSup7.TabIndex = 6
        Me.lblSup7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSup7, "Importe de venta de la supercategoría")
        '
        'lblSup6
        '
        Me.lblSup6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSup6.Location = New System.Drawing.Point(152, 96)
        Me.lblSup6.Name = "lblSup6"
        Me.lblSup6.Size = New System.Drawing.Size(80, 16)
        Me.lblSup6.TabIndex = 5
        Me.lblSup6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSup6, "Importe de venta de la supercategoría")
        '
        'lblSup5
        '
        Me.lblSup5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSup5.Location = New System.Drawing.Point(152, 80)
        Me.lblSup5.Name = "lblSup5"
        Me.lblSup5.Size = New System.Drawing.Size(80, 16)
        Me.lblSup5.TabIndex = 4
        Me.lblSup5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSup5, "Importe de venta de la supercategoría")
        '
        'lblSup4
        '
        Me.lblSup4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSup4.Location = New System.Drawing.Point(152, 64)
        Me.lblSup4.Name = "lblSup4"
        Me.lblSup4.Size = New System.Drawing.Size(80, 16)
        Me.lblSup4.TabIndex = 3
        Me.lblSup4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSup4, "Importe de venta de la supercategoría")
        '
        'lblSup3
        '
        Me.lblSup3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSup3.Location = New System.Drawing.Point(152, 48)
        Me.lblSup3.Name = "lblSup3"
        Me.lblSup3.Size = New System.Drawing.Size(80, 16)
        Me.lblSup3.TabIndex = 2
        Me.lblSup3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSup3, "Importe de venta de la supercategoría")
        '
        'lblSup2
        '
        Me.lblSup2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSup2.Location = New System.Drawing.Point(152, 32)
        Me.lblSup2.Name = "lblSup2"
        Me.lblSup2.Size = New System.Drawing.Size(80, 16)
        Me.lblSup2.TabIndex = 1
        Me.lblSup2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSup2, "Importe de venta de la supercategoría")
        '
        'lblSup1
        '
        Me.lblSup1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSup1.Location = New System.Drawing.Point(152, 16)
        Me.lblSup1.Name = "lblSup1"
        Me.lblSup1.Size = New System.Drawing.Size(80, 16)
        Me.lblSup1.TabIndex = 0
        Me.lblSup1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSup1, "Importe de venta de la supercategoría")
        '
        'lblSup8T
        '
        Me.lblSup8T.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSup8T.Location = New System.Drawing.Point(32, 128)
        Me.lblSup8T.Name = "lblSup8T"
        Me.lblSup8T.Size = New System.Drawing.Size(112, 16)
        Me.lblSup8T.TabIndex = 56
        Me.lblSup8T.Text = "Ventas Sup"
        Me.lblSup8T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSup8T, "Ventas por supercategoria")
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(0, 440)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(816, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'dtpFecha
        '
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(720, 416)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecha.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFecha, "Fecha de venta")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(664, 416)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 49
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Interfase Ventas")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmCnt_IntVta
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(814, 452)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.dtpFecha)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_IntVta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Consultar Interfase de Ventas"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
End Namespace
