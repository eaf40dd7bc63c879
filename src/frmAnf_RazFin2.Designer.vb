Namespace TeldeLio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnf_RazFin2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnf_RazFin2))
        Me.lblRes = New System.Windows.Forms.Label
        Me.lblTit = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMsg = New System.Windows.Forms.Label
        Me.picSad = New System.Windows.Forms.PictureBox
        Me.picSmile = New System.Windows.Forms.PictureBox
        Me.grdRf = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.lblFor = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsInfo = New System.Windows.Forms.ToolStripButton
        Me.chkCto = New System.Windows.Forms.CheckBox
        Me.cmbMes = New System.Windows.Forms.ComboBox
        Me.Cta = New DataGridTextBoxColumnNoActiveCell
        Me.Des = New DataGridTextBoxColumnNoActiveCell
        Me.Imp = New DataGridTextBoxColumnNoActiveCell
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSmile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRes
        '
        Me.lblRes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRes.Font = New System.Drawing.Font("Arial Black", 80.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblRes.Location = New System.Drawing.Point(46, 102)
        Me.lblRes.Name = "lblRes"
        Me.lblRes.Size = New System.Drawing.Size(569, 166)
        Me.lblRes.TabIndex = 0
        Me.lblRes.Text = "99.99"
        Me.lblRes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblRes, "Resultado")
        '
        'lblTit
        '
        Me.lblTit.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTit.ForeColor = System.Drawing.Color.Blue
        Me.lblTit.Location = New System.Drawing.Point(12, 39)
        Me.lblTit.Name = "lblTit"
        Me.lblTit.Size = New System.Drawing.Size(640, 37)
        Me.lblTit.TabIndex = 1
        Me.lblTit.Text = "RAZON CIRCULANTE"
        Me.lblTit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(16, 495)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 42
        Me.PicLogo.TabStop = False
        '
        'lblMsg
        '
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMsg.Location = New System.Drawing.Point(46, 279)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(569, 35)
        Me.lblMsg.TabIndex = 44
        Me.lblMsg.Text = "El Activo Circulante es 2.3 veces el Pasivo Circulante "
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblMsg, "Interpretación")
        '
        'picSad
        '
        Me.picSad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSad.Image = CType(resources.GetObject("picSad.Image"), System.Drawing.Image)
        Me.picSad.Location = New System.Drawing.Point(613, 495)
        Me.picSad.Name = "picSad"
        Me.picSad.Size = New System.Drawing.Size(39, 32)
        Me.picSad.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSad.TabIndex = 45
        Me.picSad.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picSad, "Cuidado, debe mejorar su Administración")
        Me.picSad.Visible = False
        '
        'picSmile
        '
        Me.picSmile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSmile.Image = CType(resources.GetObject("picSmile.Image"), System.Drawing.Image)
        Me.picSmile.Location = New System.Drawing.Point(613, 495)
        Me.picSmile.Name = "picSmile"
        Me.picSmile.Size = New System.Drawing.Size(39, 32)
        Me.picSmile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSmile.TabIndex = 46
        Me.picSmile.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picSmile, "Felicidades, por su buena Administración")
        Me.picSmile.Visible = False
        '
        'grdRf
        '
        Me.grdRf.AllowSorting = False
        Me.grdRf.CaptionForeColor = System.Drawing.Color.White
        Me.grdRf.CaptionVisible = False
        Me.grdRf.DataMember = ""
        Me.grdRf.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRf.Location = New System.Drawing.Point(46, 317)
        Me.grdRf.Name = "grdRf"
        Me.grdRf.ReadOnly = True
        Me.grdRf.Size = New System.Drawing.Size(569, 131)
        Me.grdRf.TabIndex = 51
        Me.grdRf.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdRf, "Cuentas contables")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AllowSorting = False
        Me.DataGridTableStyle1.DataGrid = Me.grdRf
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cta, Me.Des, Me.Imp})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabRf"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'lblFor
        '
        Me.lblFor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFor.ForeColor = System.Drawing.Color.Blue
        Me.lblFor.Location = New System.Drawing.Point(46, 451)
        Me.lblFor.Name = "lblFor"
        Me.lblFor.Size = New System.Drawing.Size(569, 21)
        Me.lblFor.TabIndex = 52
        Me.lblFor.Text = "Activo Circulante / Pasivo circulante"
        Me.lblFor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFor, "Fórmula")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsInfo})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(664, 25)
        Me.ToolStrip1.TabIndex = 43
        '
        'tsInfo
        '
        Me.tsInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsInfo.Image = CType(resources.GetObject("tsInfo.Image"), System.Drawing.Image)
        Me.tsInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsInfo.Name = "tsInfo"
        Me.tsInfo.Size = New System.Drawing.Size(23, 22)
        Me.tsInfo.Text = "Información"
        '
        'chkCto
        '
        Me.chkCto.AutoSize = True
        Me.chkCto.Location = New System.Drawing.Point(118, 510)
        Me.chkCto.Name = "chkCto"
        Me.chkCto.Size = New System.Drawing.Size(15, 14)
        Me.chkCto.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.chkCto, "Costo de venta especial = 5101+5201+5301+5401")
        Me.chkCto.UseVisualStyleBackColor = True
        '
        'cmbMes
        '
        Me.cmbMes.FormattingEnabled = True
        Me.cmbMes.Items.AddRange(New Object() {"Ene", "Feb", "Mar", "Abr", "May", "Jun", "Jul", "Ago", "Sep", "Oct", "Nov", "Dic"})
        Me.cmbMes.Location = New System.Drawing.Point(139, 503)
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Size = New System.Drawing.Size(46, 21)
        Me.cmbMes.TabIndex = 54
        Me.cmbMes.Text = "Ene"
        Me.ToolTip1.SetToolTip(Me.cmbMes, "Mes para cálculo de costo de venta anual")
        '
        'Cta
        '
        Me.Cta.Format = ""
        Me.Cta.FormatInfo = Nothing
        Me.Cta.HeaderText = "Cuenta contable"
        Me.Cta.MappingName = "aCta"
        Me.Cta.NullText = ""
        Me.Cta.ReadOnly = True
        Me.Cta.Width = 120
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "     Descripción"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 288
        '
        'Imp
        '
        Me.Imp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Imp.Format = "#,##0.00"
        Me.Imp.FormatInfo = Nothing
        Me.Imp.HeaderText = "Importe  ."
        Me.Imp.MappingName = "aImp"
        Me.Imp.NullText = ""
        Me.Imp.ReadOnly = True
        Me.Imp.Width = 105
        '
        'frmAnf_RazFin2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 539)
        Me.Controls.Add(Me.cmbMes)
        Me.Controls.Add(Me.chkCto)
        Me.Controls.Add(Me.lblFor)
        Me.Controls.Add(Me.grdRf)
        Me.Controls.Add(Me.picSmile)
        Me.Controls.Add(Me.picSad)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblTit)
        Me.Controls.Add(Me.lblRes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnf_RazFin2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis Financiero"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSmile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRes As System.Windows.Forms.Label
    Friend WithEvents lblTit As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents picSad As System.Windows.Forms.PictureBox
    Friend WithEvents picSmile As System.Windows.Forms.PictureBox
    Friend WithEvents grdRf As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cta As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblFor As System.Windows.Forms.Label
    Friend WithEvents chkCto As System.Windows.Forms.CheckBox
    Friend WithEvents cmbMes As System.Windows.Forms.ComboBox
End Class
End Namespace
