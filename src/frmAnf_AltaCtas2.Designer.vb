Namespace TeldeLio
Partial Class frmAnf_AltaCtas2
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnf_AltaCtas2))
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cve = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Conc = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.CtaCnt = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.DesCtaCnt = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.cmsCta01 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCta01 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCve = New System.Windows.Forms.Label
        Me.lblDes = New System.Windows.Forms.Label
        Me.lblDesCta = New System.Windows.Forms.Label
        Me.txtCta = New System.Windows.Forms.TextBox
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsCta01.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 6
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Cancelar"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(826, 538)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionBackColor = System.Drawing.Color.Blue
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "CATALOGO DE CONCEPTOS"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(9, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(811, 516)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Conc, Me.CtaCnt, Me.DesCtaCnt})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Cve
        '
        Me.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Cve"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 40
        '
        'Conc
        '
        Me.Conc.Format = ""
        Me.Conc.FormatInfo = Nothing
        Me.Conc.HeaderText = "               Descripción del concepto"
        Me.Conc.MappingName = "aDes"
        Me.Conc.NullText = ""
        Me.Conc.ReadOnly = True
        Me.Conc.Width = 270
        '
        'CtaCnt
        '
        Me.CtaCnt.Format = ""
        Me.CtaCnt.FormatInfo = Nothing
        Me.CtaCnt.HeaderText = "    Cuenta Contable"
        Me.CtaCnt.MappingName = "aCtaCnt"
        Me.CtaCnt.NullText = ""
        Me.CtaCnt.ReadOnly = True
        Me.CtaCnt.Width = 120
        '
        'DesCtaCnt
        '
        Me.DesCtaCnt.Format = ""
        Me.DesCtaCnt.FormatInfo = Nothing
        Me.DesCtaCnt.HeaderText = "               Descirpción de la cuenta contable"
        Me.DesCtaCnt.MappingName = "aCtaDes"
        Me.DesCtaCnt.NullText = ""
        Me.DesCtaCnt.ReadOnly = True
        Me.DesCtaCnt.Width = 325
        '
        'cmsCta01
        '
        Me.cmsCta01.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCta01})
        Me.cmsCta01.Name = "cmsCta01"
        Me.cmsCta01.Size = New System.Drawing.Size(289, 48)
        '
        'mnuCta01
        '
        Me.mnuCta01.Name = "mnuCta01"
        Me.mnuCta01.Size = New System.Drawing.Size(288, 22)
        Me.mnuCta01.Text = "&Consultar catálogo de cuentas contables"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'lblCve
        '
        Me.lblCve.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCve.Location = New System.Drawing.Point(8, 16)
        Me.lblCve.Name = "lblCve"
        Me.lblCve.Size = New System.Drawing.Size(29, 20)
        Me.lblCve.TabIndex = 47
        Me.lblCve.Text = "999"
        Me.lblCve.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCve, "Clave")
        '
        'lblDes
        '
        Me.lblDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDes.Location = New System.Drawing.Point(37, 16)
        Me.lblDes.Name = "lblDes"
        Me.lblDes.Size = New System.Drawing.Size(278, 20)
        Me.lblDes.TabIndex = 48
        Me.lblDes.Text = "ACTIVO CIRCULANTE"
        Me.lblDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDes, "Concepto")
        '
        'lblDesCta
        '
        Me.lblDesCta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDesCta.Location = New System.Drawing.Point(431, 16)
        Me.lblDesCta.Name = "lblDesCta"
        Me.lblDesCta.Size = New System.Drawing.Size(359, 20)
        Me.lblDesCta.TabIndex = 49
        Me.lblDesCta.Text = "ACTIVO CIRCULANTE"
        Me.lblDesCta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesCta, "Descripción de la cuenta contable")
        '
        'txtCta
        '
        Me.txtCta.ContextMenuStrip = Me.cmsCta01
        Me.txtCta.Enabled = False
        Me.txtCta.Location = New System.Drawing.Point(315, 16)
        Me.txtCta.MaxLength = 19
        Me.txtCta.Name = "txtCta"
        Me.txtCta.Size = New System.Drawing.Size(116, 20)
        Me.txtCta.TabIndex = 49
        Me.txtCta.Text = "1101 0001 0001 0001"
        Me.ToolTip1.SetToolTip(Me.txtCta, "Cuenta contable")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(796, 14)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 95
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton9, Me.ToolBarButton1, Me.Cancelar, Me.ToolBarButton2, Me.Imprimir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(846, 28)
        Me.tbaPrincipal.TabIndex = 40
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 15
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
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
        Me.imlToolBar.Images.SetKeyName(15, "PRINT.BMP")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(14, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 41
        Me.PicLogo.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnGrabar)
        Me.GroupBox2.Controls.Add(Me.lblDesCta)
        Me.GroupBox2.Controls.Add(Me.txtCta)
        Me.GroupBox2.Controls.Add(Me.lblDes)
        Me.GroupBox2.Controls.Add(Me.lblCve)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(826, 46)
        Me.GroupBox2.TabIndex = 60
        Me.GroupBox2.TabStop = False
        '
        'frmAnf_AltaCtas2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(846, 668)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnf_AltaCtas2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis Financiero - Asignar Cuentas Contables a conceptos"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsCta01.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmsCta01 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCta01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDesCta As System.Windows.Forms.Label
    Friend WithEvents lblDes As System.Windows.Forms.Label
    Friend WithEvents lblCve As System.Windows.Forms.Label
    Friend WithEvents txtCta As System.Windows.Forms.TextBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cve As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Conc As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaCnt As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesCtaCnt As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
End Class
End Namespace
