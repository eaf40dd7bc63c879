Namespace TeldeLio
Partial Public Class frmCnt_ManRevisar
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents btbaSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Auditar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Resultados As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbAud As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cons As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pol As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cta As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomCta As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesCta As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Deb As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hab As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tip As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mes As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fec As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Erp As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Aud As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Corregir As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkUna As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_ManRevisar))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.btbaSep2 = New System.Windows.Forms.ToolBarButton
        Me.Auditar = New System.Windows.Forms.ToolBarButton
        Me.btbaSep3 = New System.Windows.Forms.ToolBarButton
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.Resultados = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Corregir = New System.Windows.Forms.ToolBarButton
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbAud = New System.Windows.Forms.ComboBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.lblReg = New System.Windows.Forms.Label
        Me.chkUna = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdCdx2 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cons = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Pol = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Cta = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.NomCta = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.DesCta = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Deb = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Hab = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Tip = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Mes = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Fec = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Erp = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Aud = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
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
        '
        'btbaSep2
        '
        Me.btbaSep2.Name = "btbaSep2"
        Me.btbaSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Auditar
        '
        Me.Auditar.ImageIndex = 2
        Me.Auditar.Name = "Auditar"
        Me.Auditar.ToolTipText = "Auditar Base de Datos"
        '
        'btbaSep3
        '
        Me.btbaSep3.Name = "btbaSep3"
        Me.btbaSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btbaSep1
        '
        Me.btbaSep1.Name = "btbaSep1"
        Me.btbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.btbaSep2, Me.Auditar, Me.btbaSep3, Me.Resultados, Me.ToolBarButton1, Me.Imprimir, Me.ToolBarButton2, Me.Corregir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(998, 28)
        Me.tbaPrincipal.TabIndex = 21
        '
        'Resultados
        '
        Me.Resultados.ImageIndex = 4
        Me.Resultados.Name = "Resultados"
        Me.Resultados.ToolTipText = "Ehibe Resultados"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 5
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Corregir
        '
        Me.Corregir.ImageIndex = 6
        Me.Corregir.Name = "Corregir"
        Me.Corregir.ToolTipText = "Corregir y grabar"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 128
        Me.Label1.Text = "Auditar"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Auditar")
        '
        'cmbAud
        '
        Me.cmbAud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAud.Items.AddRange(New Object() {"Validar cuenta contable", "Validar número de póliza", "Validar período", "Auditar todo"})
        Me.cmbAud.Location = New System.Drawing.Point(8, 24)
        Me.cmbAud.Name = "cmbAud"
        Me.cmbAud.Size = New System.Drawing.Size(144, 21)
        Me.cmbAud.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbAud, "Auditar")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(998, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 127
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(16, 593)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.lblReg.TabIndex = 128
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Total registros")
        '
        'chkUna
        '
        Me.chkUna.Location = New System.Drawing.Point(152, 24)
        Me.chkUna.Name = "chkUna"
        Me.chkUna.Size = New System.Drawing.Size(16, 16)
        Me.chkUna.TabIndex = 129
        Me.ToolTip1.SetToolTip(Me.chkUna, "Impresión en una sola linea")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(152, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 129
        Me.Label2.Text = "F"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Impresión en una sola linea")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 612)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 126
        Me.PicLogo.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdCdx2)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(984, 558)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'grdCdx2
        '
        Me.grdCdx2.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx2.CaptionText = "AUDITORIA"
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.ReadOnly = True
        Me.grdCdx2.Size = New System.Drawing.Size(968, 534)
        Me.grdCdx2.TabIndex = 0
        Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx2
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cons, Me.Pol, Me.Cta, Me.NomCta, Me.DesCta, Me.Deb, Me.Hab, Me.Tip, Me.Mes, Me.Fec, Me.Erp, Me.Aud})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabCdx2"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Cons
        '
        Me.Cons.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cons.Format = ""
        Me.Cons.FormatInfo = Nothing
        Me.Cons.HeaderText = " Reg  ."
        Me.Cons.MappingName = "aCon"
        Me.Cons.NullText = ""
        Me.Cons.ReadOnly = True
        Me.Cons.Width = 40
        '
        'Pol
        '
        Me.Pol.Format = ""
        Me.Pol.FormatInfo = Nothing
        Me.Pol.HeaderText = "  Póliza"
        Me.Pol.MappingName = "aCve"
        Me.Pol.NullText = ""
        Me.Pol.ReadOnly = True
        Me.Pol.Width = 75
        '
        'Cta
        '
        Me.Cta.Format = ""
        Me.Cta.FormatInfo = Nothing
        Me.Cta.HeaderText = "  Cuenta contable"
        Me.Cta.MappingName = "aCta"
        Me.Cta.NullText = ""
        Me.Cta.ReadOnly = True
        Me.Cta.Width = 120
        '
        'NomCta
        '
        Me.NomCta.Format = ""
        Me.NomCta.FormatInfo = Nothing
        Me.NomCta.HeaderText = " Nombre de la cuenta"
        Me.NomCta.MappingName = "aNom"
        Me.NomCta.NullText = ""
        Me.NomCta.ReadOnly = True
        Me.NomCta.Width = 140
        '
        'DesCta
        '
        Me.DesCta.Format = ""
        Me.DesCta.FormatInfo = Nothing
        Me.DesCta.HeaderText = "   Descripción del moviento"
        Me.DesCta.MappingName = "aDes"
        Me.DesCta.NullText = ""
        Me.DesCta.ReadOnly = True
        Me.DesCta.Width = 147
        '
        'Deb
        '
        Me.Deb.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Deb.Format = "#,##0.00"
        Me.Deb.FormatInfo = Nothing
        Me.Deb.HeaderText = "Debe  ."
        Me.Deb.MappingName = "aDeb"
        Me.Deb.NullText = ""
        Me.Deb.ReadOnly = True
        Me.Deb.Width = 85
        '
        'Hab
        '
        Me.Hab.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Hab.Format = "#,##0.00"
        Me.Hab.FormatInfo = Nothing
        Me.Hab.HeaderText = "Haber  ."
        Me.Hab.MappingName = "aHab"
        Me.Hab.NullText = ""
        Me.Hab.ReadOnly = True
        Me.Hab.Width = 85
        '
        'Tip
        '
        Me.Tip.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Tip.Format = ""
        Me.Tip.FormatInfo = Nothing
        Me.Tip.HeaderText = "Tp"
        Me.Tip.MappingName = "aTip"
        Me.Tip.NullText = ""
        Me.Tip.ReadOnly = True
        Me.Tip.Width = 30
        '
        'Mes
        '
        Me.Mes.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Mes.Format = ""
        Me.Mes.FormatInfo = Nothing
        Me.Mes.HeaderText = "Mes"
        Me.Mes.MappingName = "aMes"
        Me.Mes.NullText = ""
        Me.Mes.ReadOnly = True
        Me.Mes.Width = 30
        '
        'Fec
        '
        Me.Fec.Format = ""
        Me.Fec.FormatInfo = Nothing
        Me.Fec.HeaderText = "   Fecha"
        Me.Fec.MappingName = "aFec"
        Me.Fec.NullText = ""
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 70
        '
        'Erp
        '
        Me.Erp.Format = ""
        Me.Erp.FormatInfo = Nothing
        Me.Erp.HeaderText = "Erp"
        Me.Erp.MappingName = "aErp"
        Me.Erp.NullText = ""
        Me.Erp.ReadOnly = True
        Me.Erp.Width = 30
        '
        'Aud
        '
        Me.Aud.Format = ""
        Me.Aud.FormatInfo = Nothing
        Me.Aud.HeaderText = "Auditoría"
        Me.Aud.MappingName = "aAud"
        Me.Aud.NullText = ""
        Me.Aud.ReadOnly = True
        Me.Aud.Width = 60
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkUna)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbAud)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(816, 596)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'frmCnt_ManRevisar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(998, 668)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_ManRevisar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Auditoría"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
