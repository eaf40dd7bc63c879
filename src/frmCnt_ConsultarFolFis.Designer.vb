Namespace TeldeLio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCnt_ConsultarFolFis
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_ConsultarFolFis))
        Me.btnXml = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblIva = New System.Windows.Forms.Label()
        Me.lblSubTotal = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblUuid = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblNombre = New System.Windows.Forms.Label()
        Me.lblRfc = New System.Windows.Forms.Label()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblFolio = New System.Windows.Forms.Label()
        Me.lblSerie = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSer = New System.Windows.Forms.TextBox()
        Me.txtFol = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtRfc = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.txtNom = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Serie = New DataGridTextBoxColumnNoActiveCell()
        Me.Folio = New DataGridTextBoxColumnNoActiveCell()
        Me.Fecha = New DataGridTextBoxColumnNoActiveCell()
        Me.Uuid = New DataGridTextBoxColumnNoActiveCell()
        Me.Subtotal = New DataGridTextBoxColumnNoActiveCell()
        Me.Iva = New DataGridTextBoxColumnNoActiveCell()
        Me.Total = New DataGridTextBoxColumnNoActiveCell()
        Me.Rfc = New DataGridTextBoxColumnNoActiveCell()
        Me.Nombre = New DataGridTextBoxColumnNoActiveCell()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblIvaRet = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblIsrRet = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblXml = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnRep = New System.Windows.Forms.Button()
        Me.btnCom = New System.Windows.Forms.Button()
        Me.btnVta = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.Insertar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.Bak = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.ValidarXml = New System.Windows.Forms.ToolBarButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.chkUuid = New System.Windows.Forms.CheckBox()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnXml
        '
        Me.btnXml.BackgroundImage = My.Resources.Resources._592
        Me.btnXml.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnXml.Location = New System.Drawing.Point(48, 51)
        Me.btnXml.Name = "btnXml"
        Me.btnXml.Size = New System.Drawing.Size(89, 40)
        Me.btnXml.TabIndex = 59
        Me.btnXml.Text = "Consultar XML"
        Me.ToolTip1.SetToolTip(Me.btnXml, "Consultar comprobantes fiscales  XML")
        Me.btnXml.UseVisualStyleBackColor = True
        Me.ToolTip1.ToolTipTitle = "Consultar comprobantes XML"
        '
        'lblTotal
        '
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Location = New System.Drawing.Point(86, 91)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(89, 20)
        Me.lblTotal.TabIndex = 78
        Me.lblTotal.Text = "99,999,999.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotal, "Total")
        '
        'lblIva
        '
        Me.lblIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva.Location = New System.Drawing.Point(86, 31)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(89, 20)
        Me.lblIva.TabIndex = 77
        Me.lblIva.Text = "99,999,999.00"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Iva")
        '
        'lblSubTotal
        '
        Me.lblSubTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSubTotal.Location = New System.Drawing.Point(86, 11)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(89, 20)
        Me.lblSubTotal.TabIndex = 76
        Me.lblSubTotal.Text = "99,999,999.00"
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSubTotal, "Subtotal")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(6, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 20)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Subtotal"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label6, "Subtotal")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(6, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 20)
        Me.Label7.TabIndex = 67
        Me.Label7.Text = "Iva"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label7, "Iva")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(6, 91)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 20)
        Me.Label8.TabIndex = 68
        Me.Label8.Text = "TOTAL"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label8, "Total")
        '
        'lblUuid
        '
        Me.lblUuid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUuid.Location = New System.Drawing.Point(79, 42)
        Me.lblUuid.Name = "lblUuid"
        Me.lblUuid.Size = New System.Drawing.Size(308, 20)
        Me.lblUuid.TabIndex = 78
        Me.lblUuid.Text = "F9A751A0-F2E8-4082-9B95-FEDCA3925900"
        Me.lblUuid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblUuid, "Folio Fiscal UUID_CFDI")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(9, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 20)
        Me.Label16.TabIndex = 77
        Me.Label16.Text = "Folio Fiscal "
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label16, "Folio Fiscal UUID_CFDI")
        '
        'lblNombre
        '
        Me.lblNombre.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNombre.Location = New System.Drawing.Point(79, 82)
        Me.lblNombre.Name = "lblNombre"
        Me.lblNombre.Size = New System.Drawing.Size(440, 20)
        Me.lblNombre.TabIndex = 76
        Me.lblNombre.Text = "EMPRESA DE EJEMPLO SA DE CV "
        Me.lblNombre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNombre, "Nombre")
        '
        'lblRfc
        '
        Me.lblRfc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRfc.Location = New System.Drawing.Point(79, 62)
        Me.lblRfc.Name = "lblRfc"
        Me.lblRfc.Size = New System.Drawing.Size(101, 20)
        Me.lblRfc.TabIndex = 75
        Me.lblRfc.Text = "XAXX010101000"
        Me.lblRfc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblRfc, "Rfc")
        '
        'lblFecha
        '
        Me.lblFecha.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFecha.Location = New System.Drawing.Point(435, 22)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(75, 20)
        Me.lblFecha.TabIndex = 74
        Me.lblFecha.Text = "28/03/2014"
        Me.lblFecha.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblFecha, "Fecha")
        '
        'lblFolio
        '
        Me.lblFolio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolio.Location = New System.Drawing.Point(270, 22)
        Me.lblFolio.Name = "lblFolio"
        Me.lblFolio.Size = New System.Drawing.Size(75, 20)
        Me.lblFolio.TabIndex = 73
        Me.lblFolio.Text = "99999999"
        Me.lblFolio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblFolio, "Folio")
        '
        'lblSerie
        '
        Me.lblSerie.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSerie.Location = New System.Drawing.Point(79, 22)
        Me.lblSerie.Name = "lblSerie"
        Me.lblSerie.Size = New System.Drawing.Size(101, 20)
        Me.lblSerie.TabIndex = 72
        Me.lblSerie.Text = "ABCDEFGHJK"
        Me.lblSerie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSerie, "Serie")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(9, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 20)
        Me.Label5.TabIndex = 65
        Me.Label5.Text = "Nombre"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label5, "Nombre")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(9, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 20)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "Rfc"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Rfc")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(393, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 20)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "Fecha"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Fecha")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(229, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 20)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "Folio"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Folio")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(9, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 20)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "Serie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Serie")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(88, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 20)
        Me.Label9.TabIndex = 186
        Me.Label9.Text = "Folio"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "Folio")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(4, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 20)
        Me.Label11.TabIndex = 187
        Me.Label11.Text = "Serie"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label11, "Serie")
        '
        'txtSer
        '
        Me.txtSer.Location = New System.Drawing.Point(39, 9)
        Me.txtSer.MaxLength = 10
        Me.txtSer.Name = "txtSer"
        Me.txtSer.Size = New System.Drawing.Size(49, 20)
        Me.txtSer.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtSer, "Serie")
        '
        'txtFol
        '
        Me.txtFol.Location = New System.Drawing.Point(122, 9)
        Me.txtFol.MaxLength = 10
        Me.txtFol.Name = "txtFol"
        Me.txtFol.Size = New System.Drawing.Size(53, 20)
        Me.txtFol.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtFol, "Folio")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(175, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 20)
        Me.Label12.TabIndex = 190
        Me.Label12.Text = "Rfc"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label12, "Rfc")
        '
        'txtRfc
        '
        Me.txtRfc.Location = New System.Drawing.Point(202, 9)
        Me.txtRfc.MaxLength = 13
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.Size = New System.Drawing.Size(87, 20)
        Me.txtRfc.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtRfc, "Rfc")
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(79, 397)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(21, 16)
        Me.Button1.TabIndex = 192
        Me.Button1.Text = "Buscar"
        Me.ToolTip1.SetToolTip(Me.Button1, "Consultar comprobantes fiscale  XML")
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(9, 398)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(43, 16)
        Me.lblReg.TabIndex = 97
        Me.lblReg.Text = "99999"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Total documentos")
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(343, 9)
        Me.txtNom.MaxLength = 80
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(138, 20)
        Me.txtNom.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtNom, "Nombre")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(289, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 20)
        Me.Label13.TabIndex = 192
        Me.Label13.Text = "Nombre"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Nombre")
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "FACTURAS DE COMPRA"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(6, 11)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(954, 380)
        Me.grdCdx.TabIndex = 96
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic para exhibir documento")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Serie, Me.Folio, Me.Fecha, Me.Uuid, Me.Subtotal, Me.Iva, Me.Total, Me.Rfc, Me.Nombre})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabcdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Serie
        '
        Me.Serie.Format = ""
        Me.Serie.FormatInfo = Nothing
        Me.Serie.HeaderText = "     Serie"
        Me.Serie.MappingName = "aSer"
        Me.Serie.NullText = ""
        Me.Serie.ReadOnly = True
        Me.Serie.Width = 80
        '
        'Folio
        '
        Me.Folio.Format = ""
        Me.Folio.FormatInfo = Nothing
        Me.Folio.HeaderText = "   Folio"
        Me.Folio.MappingName = "aFol"
        Me.Folio.NullText = ""
        Me.Folio.ReadOnly = True
        Me.Folio.Width = 60
        '
        'Fecha
        '
        Me.Fecha.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Fecha.Format = ""
        Me.Fecha.FormatInfo = Nothing
        Me.Fecha.HeaderText = "   Fecha"
        Me.Fecha.MappingName = "aFec"
        Me.Fecha.NullText = ""
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 70
        '
        'Uuid
        '
        Me.Uuid.Format = ""
        Me.Uuid.FormatInfo = Nothing
        Me.Uuid.HeaderText = "        Folio Fiscal UUID_CFDI"
        Me.Uuid.MappingName = "aUuid"
        Me.Uuid.NullText = ""
        Me.Uuid.ReadOnly = True
        Me.Uuid.Width = 250
        '
        'Subtotal
        '
        Me.Subtotal.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Subtotal.Format = ""
        Me.Subtotal.FormatInfo = Nothing
        Me.Subtotal.HeaderText = "Subtotal  ."
        Me.Subtotal.MappingName = "aSub"
        Me.Subtotal.NullText = ""
        Me.Subtotal.ReadOnly = True
        Me.Subtotal.Width = 75
        '
        'Iva
        '
        Me.Iva.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Iva.Format = ""
        Me.Iva.FormatInfo = Nothing
        Me.Iva.HeaderText = "Iva  ."
        Me.Iva.MappingName = "aIva"
        Me.Iva.NullText = ""
        Me.Iva.ReadOnly = True
        Me.Iva.Width = 75
        '
        'Total
        '
        Me.Total.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Total.Format = ""
        Me.Total.FormatInfo = Nothing
        Me.Total.HeaderText = "Total  ."
        Me.Total.MappingName = "aTot"
        Me.Total.NullText = ""
        Me.Total.ReadOnly = True
        Me.Total.Width = 75
        '
        'Rfc
        '
        Me.Rfc.Format = ""
        Me.Rfc.FormatInfo = Nothing
        Me.Rfc.HeaderText = "            Rfc"
        Me.Rfc.MappingName = "aRfc"
        Me.Rfc.NullText = ""
        Me.Rfc.ReadOnly = True
        Me.Rfc.Width = 110
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "                        Nombre"
        Me.Nombre.MappingName = "aNom"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 300
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 655)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(990, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 96
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblIvaRet
        '
        Me.lblIvaRet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIvaRet.Location = New System.Drawing.Point(86, 51)
        Me.lblIvaRet.Name = "lblIvaRet"
        Me.lblIvaRet.Size = New System.Drawing.Size(89, 20)
        Me.lblIvaRet.TabIndex = 80
        Me.lblIvaRet.Text = "99,999,999.00"
        Me.lblIvaRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIvaRet, "Iva Retenido")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(6, 51)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 20)
        Me.Label14.TabIndex = 79
        Me.Label14.Text = "Iva Ret"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "Iva Retenido")
        '
        'lblIsrRet
        '
        Me.lblIsrRet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIsrRet.Location = New System.Drawing.Point(86, 71)
        Me.lblIsrRet.Name = "lblIsrRet"
        Me.lblIsrRet.Size = New System.Drawing.Size(89, 20)
        Me.lblIsrRet.TabIndex = 82
        Me.lblIsrRet.Text = "99,999,999.00"
        Me.lblIsrRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIsrRet, "ISR retenido")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(6, 71)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 20)
        Me.Label17.TabIndex = 81
        Me.Label17.Text = "Isr Ret"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label17, "ISR retenido")
        '
        'lblXml
        '
        Me.lblXml.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblXml.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXml.Location = New System.Drawing.Point(79, 102)
        Me.lblXml.Name = "lblXml"
        Me.lblXml.Size = New System.Drawing.Size(440, 20)
        Me.lblXml.TabIndex = 81
        Me.lblXml.Text = "AAA010101AAA_SERIE_12345_XAXX010101000"
        Me.lblXml.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblXml, "Archivo XML")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(9, 102)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 20)
        Me.Label15.TabIndex = 80
        Me.Label15.Text = "Arch XML"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label15, "Archivo XML")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtNom)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtRfc)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtFol)
        Me.GroupBox3.Controls.Add(Me.txtSer)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Location = New System.Drawing.Point(206, 391)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(487, 32)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Filtros")
        '
        'btnRep
        '
        Me.btnRep.BackgroundImage = CType(resources.GetObject("btnRep.BackgroundImage"), System.Drawing.Image)
        Me.btnRep.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRep.Location = New System.Drawing.Point(885, 397)
        Me.btnRep.Name = "btnRep"
        Me.btnRep.Size = New System.Drawing.Size(75, 26)
        Me.btnRep.TabIndex = 193
        Me.btnRep.Text = "Recibo Ep"
        Me.ToolTip1.SetToolTip(Me.btnRep, "Exhibir recibos electrónicos de pago")
        Me.btnRep.UseVisualStyleBackColor = True
        '
        'btnCom
        '
        Me.btnCom.BackgroundImage = CType(resources.GetObject("btnCom.BackgroundImage"), System.Drawing.Image)
        Me.btnCom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCom.Location = New System.Drawing.Point(798, 397)
        Me.btnCom.Name = "btnCom"
        Me.btnCom.Size = New System.Drawing.Size(75, 26)
        Me.btnCom.TabIndex = 63
        Me.btnCom.Text = "Compras"
        Me.ToolTip1.SetToolTip(Me.btnCom, "Exhibir facturas de compra")
        Me.btnCom.UseVisualStyleBackColor = True
        '
        'btnVta
        '
        Me.btnVta.BackgroundImage = My.Resources.Resources._59
        Me.btnVta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnVta.Location = New System.Drawing.Point(710, 397)
        Me.btnVta.Name = "btnVta"
        Me.btnVta.Size = New System.Drawing.Size(75, 26)
        Me.btnVta.TabIndex = 62
        Me.btnVta.Text = "Ventas"
        Me.ToolTip1.SetToolTip(Me.btnVta, "Exhibir facturas de venta")
        Me.btnVta.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(55, 397)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(18, 17)
        Me.ListBox1.TabIndex = 61
        Me.ListBox1.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblXml)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.lblUuid)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.lblNombre)
        Me.GroupBox1.Controls.Add(Me.lblRfc)
        Me.GroupBox1.Controls.Add(Me.lblFecha)
        Me.GroupBox1.Controls.Add(Me.lblFolio)
        Me.GroupBox1.Controls.Add(Me.lblSerie)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 34)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(712, 136)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Información del documento XML"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblIsrRet)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.lblIvaRet)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.lblTotal)
        Me.GroupBox2.Controls.Add(Me.lblIva)
        Me.GroupBox2.Controls.Add(Me.lblSubTotal)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(524, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(181, 116)
        Me.GroupBox2.TabIndex = 79
        Me.GroupBox2.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnRep)
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.lblReg)
        Me.GroupBox4.Controls.Add(Me.grdCdx)
        Me.GroupBox4.Controls.Add(Me.btnCom)
        Me.GroupBox4.Controls.Add(Me.ListBox1)
        Me.GroupBox4.Controls.Add(Me.GroupBox3)
        Me.GroupBox4.Controls.Add(Me.btnVta)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 190)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(966, 429)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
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
        Me.imlToolBar.Images.SetKeyName(5, "Xml2.jpg")
        Me.imlToolBar.Images.SetKeyName(6, "Xml3.jpg")
        Me.imlToolBar.Images.SetKeyName(7, "Xml4.jpg")
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Bak, Me.ToolBarButton7, Me.ValidarXml})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.imlToolBar
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(990, 28)
        Me.ToolBar1.TabIndex = 95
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
        Me.ExhibeTodo.ToolTipText = "Limpiar campos"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Insertar
        '
        Me.Insertar.ImageIndex = 2
        Me.Insertar.Name = "Insertar"
        Me.Insertar.ToolTipText = "Insertar"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Bak
        '
        Me.Bak.ImageIndex = 7
        Me.Bak.Name = "Bak"
        Me.Bak.ToolTipText = "Respaldar XML ya asignados"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ValidarXml
        '
        Me.ValidarXml.ImageIndex = 4
        Me.ValidarXml.Name = "ValidarXml"
        Me.ValidarXml.ToolTipText = "Validar XML en el SAT"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnXml)
        Me.GroupBox5.Location = New System.Drawing.Point(799, 34)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(179, 136)
        Me.GroupBox5.TabIndex = 97
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Consultar Documentos XML"
        '
        'GroupBox6
        '
        Me.GroupBox6.Location = New System.Drawing.Point(12, 174)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(966, 10)
        Me.GroupBox6.TabIndex = 98
        Me.GroupBox6.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 625)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 63
        Me.PicLogo.TabStop = False
        '
        'chkUuid
        '
        Me.chkUuid.AutoSize = True
        Me.chkUuid.Location = New System.Drawing.Point(340, 620)
        Me.chkUuid.Name = "chkUuid"
        Me.chkUuid.Size = New System.Drawing.Size(48, 17)
        Me.chkUuid.TabIndex = 101
        Me.chkUuid.Text = "Uuid"
        Me.ToolTip1.SetToolTip(Me.chkUuid, "Uuid")
        Me.chkUuid.UseVisualStyleBackColor = True
        '
        'frmCnt_ConsultarFolFis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(990, 671)
        Me.Controls.Add(Me.chkUuid)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_ConsultarFolFis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad  -  Consultar Folio Fiscal UUID_CFDI"
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnXml As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblUuid As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblNombre As System.Windows.Forms.Label
    Friend WithEvents lblRfc As System.Windows.Forms.Label
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents lblFolio As System.Windows.Forms.Label
    Friend WithEvents lblSerie As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents lblSubTotal As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRfc As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFol As System.Windows.Forms.TextBox
    Friend WithEvents txtSer As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCom As System.Windows.Forms.Button
    Friend WithEvents btnVta As System.Windows.Forms.Button
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Limpiar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Serie As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Folio As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Uuid As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Rfc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subtotal As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblIsrRet As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblIvaRet As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblXml As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Bak As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ValidarXml As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRep As System.Windows.Forms.Button
    Friend WithEvents chkUuid As System.Windows.Forms.CheckBox
End Class
End Namespace
