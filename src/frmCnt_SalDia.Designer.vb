Namespace TeldeLio
Partial Public Class frmCnt_SalDia
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Consultar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmsCta As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarCuentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCta As System.Windows.Forms.TextBox
    Friend WithEvents lblNomCta As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFecIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpFecFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpFecImp As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Debe As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Haber As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents SaldoDia As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblIni As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblDeb As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblHab As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblFin As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblPrm As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblPrmDia As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Consultar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.cmsCta = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCuentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCta = New System.Windows.Forms.TextBox
        Me.lblNomCta = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpFecIni = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpFecFin = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpFecImp = New System.Windows.Forms.DateTimePicker
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Fecha = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Debe = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Haber = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SaldoDia = New System.Windows.Forms.DataGridTextBoxColumn
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblIni = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblDeb = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblHab = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblFin = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblPrm = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblPrmDia = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Consultar, Me.ToolBarButton3, Me.Imprimir})
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.tbaPrincipal.TabIndex = 0
        Me.tbaPrincipal.Name = "tbaPrincipal"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton1.Name = "ToolBarButton1"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton2.Name = "ToolBarButton2"
        '
        'Consultar
        '
        Me.Consultar.Text = "Consultar"
        Me.Consultar.ToolTipText = "Calcular saldos por día"
        Me.Consultar.Name = "Consultar"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton3.Name = "ToolBarButton3"
        '
        'Imprimir
        '
        Me.Imprimir.Text = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir saldos por día"
        Me.Imprimir.Name = "Imprimir"
        '
        'cmsCta
        '
        Me.cmsCta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarCuentasToolStripMenuItem})
        Me.cmsCta.Name = "cmsCta"
        '
        'ConsultarCuentasToolStripMenuItem
        '
        Me.ConsultarCuentasToolStripMenuItem.Text = "Consultar cuentas"
        Me.ConsultarCuentasToolStripMenuItem.Name = "ConsultarCuentasToolStripMenuItem"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtCta)
        Me.GroupBox1.Controls.Add(Me.lblNomCta)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpFecIni)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.dtpFecFin)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.dtpFecImp)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Size = New System.Drawing.Size(624, 80)
        Me.GroupBox1.Text = "Cuenta y rango de fechas"
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.Name = "GroupBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.Text = "Cuenta"
        Me.Label1.Name = "Label1"
        '
        'txtCta
        '
        Me.txtCta.Location = New System.Drawing.Point(64, 20)
        Me.txtCta.Size = New System.Drawing.Size(140, 20)
        Me.txtCta.MaxLength = 19
        Me.txtCta.ContextMenuStrip = Me.cmsCta
        Me.txtCta.TabIndex = 0
        Me.txtCta.Name = "txtCta"
        Me.ToolTip1.SetToolTip(Me.txtCta, "Cuenta contable (click derecho para consultar)")
        '
        'lblNomCta
        '
        Me.lblNomCta.Location = New System.Drawing.Point(212, 22)
        Me.lblNomCta.Size = New System.Drawing.Size(400, 18)
        Me.lblNomCta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomCta.Name = "lblNomCta"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 52)
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.Text = "Del"
        Me.Label2.Name = "Label2"
        '
        'dtpFecIni
        '
        Me.dtpFecIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecIni.Location = New System.Drawing.Point(64, 48)
        Me.dtpFecIni.Size = New System.Drawing.Size(96, 20)
        Me.dtpFecIni.TabIndex = 1
        Me.dtpFecIni.Name = "dtpFecIni"
        Me.ToolTip1.SetToolTip(Me.dtpFecIni, "Fecha inicial")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(172, 52)
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.Text = "al"
        Me.Label3.Name = "Label3"
        '
        'dtpFecFin
        '
        Me.dtpFecFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecFin.Location = New System.Drawing.Point(200, 48)
        Me.dtpFecFin.Size = New System.Drawing.Size(96, 20)
        Me.dtpFecFin.TabIndex = 2
        Me.dtpFecFin.Name = "dtpFecFin"
        Me.ToolTip1.SetToolTip(Me.dtpFecFin, "Fecha final")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(420, 52)
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.Text = "Fecha impresión"
        Me.Label4.Name = "Label4"
        '
        'dtpFecImp
        '
        Me.dtpFecImp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecImp.Location = New System.Drawing.Point(516, 48)
        Me.dtpFecImp.Size = New System.Drawing.Size(96, 20)
        Me.dtpFecImp.TabIndex = 3
        Me.dtpFecImp.Name = "dtpFecImp"
        Me.ToolTip1.SetToolTip(Me.dtpFecImp, "Fecha de impresión")
        '
        'grdCdx
        '
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.Location = New System.Drawing.Point(8, 128)
        Me.grdCdx.Size = New System.Drawing.Size(624, 300)
        Me.grdCdx.CaptionText = "SALDOS POR DIA"
        Me.grdCdx.TabIndex = 2
        Me.grdCdx.Name = "grdCdx"
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fecha, Me.Debe, Me.Haber, Me.SaldoDia})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Fecha
        '
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.MappingName = "aFec"
        Me.Fecha.Format = "dd/MM/yyyy"
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 100
        '
        'Debe
        '
        Me.Debe.HeaderText = "Cargos"
        Me.Debe.MappingName = "aDeb"
        Me.Debe.Format = "#,##0.00"
        Me.Debe.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Debe.ReadOnly = True
        Me.Debe.Width = 140
        '
        'Haber
        '
        Me.Haber.HeaderText = "Abonos"
        Me.Haber.MappingName = "aHab"
        Me.Haber.Format = "#,##0.00"
        Me.Haber.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Haber.ReadOnly = True
        Me.Haber.Width = 140
        '
        'SaldoDia
        '
        Me.SaldoDia.HeaderText = "Saldo"
        Me.SaldoDia.MappingName = "aSal"
        Me.SaldoDia.Format = "#,##0.00"
        Me.SaldoDia.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SaldoDia.ReadOnly = True
        Me.SaldoDia.Width = 160
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lblIni)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lblDeb)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lblHab)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblFin)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblPrm)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblPrmDia)
        Me.GroupBox2.Controls.Add(Me.lblReg)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 432)
        Me.GroupBox2.Size = New System.Drawing.Size(624, 80)
        Me.GroupBox2.Text = "Saldos"
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.Name = "GroupBox2"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 18)
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.Text = "Inicial"
        Me.Label5.Name = "Label5"
        '
        'lblIni
        '
        Me.lblIni.Location = New System.Drawing.Point(8, 34)
        Me.lblIni.Size = New System.Drawing.Size(96, 16)
        Me.lblIni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIni.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblIni.Name = "lblIni"
        Me.ToolTip1.SetToolTip(Me.lblIni, "Saldo inicial")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(112, 18)
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.Text = "Cargos"
        Me.Label6.Name = "Label6"
        '
        'lblDeb
        '
        Me.lblDeb.Location = New System.Drawing.Point(112, 34)
        Me.lblDeb.Size = New System.Drawing.Size(96, 16)
        Me.lblDeb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeb.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDeb.Name = "lblDeb"
        Me.ToolTip1.SetToolTip(Me.lblDeb, "Total cargos")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(216, 18)
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.Text = "Abonos"
        Me.Label7.Name = "Label7"
        '
        'lblHab
        '
        Me.lblHab.Location = New System.Drawing.Point(216, 34)
        Me.lblHab.Size = New System.Drawing.Size(96, 16)
        Me.lblHab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHab.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblHab.Name = "lblHab"
        Me.ToolTip1.SetToolTip(Me.lblHab, "Total abonos")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(320, 18)
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.Text = "Final"
        Me.Label8.Name = "Label8"
        '
        'lblFin
        '
        Me.lblFin.Location = New System.Drawing.Point(320, 34)
        Me.lblFin.Size = New System.Drawing.Size(96, 16)
        Me.lblFin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFin.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblFin.Name = "lblFin"
        Me.ToolTip1.SetToolTip(Me.lblFin, "Saldo final")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(424, 18)
        Me.Label9.Size = New System.Drawing.Size(96, 16)
        Me.Label9.Text = "Promedio"
        Me.Label9.Name = "Label9"
        '
        'lblPrm
        '
        Me.lblPrm.Location = New System.Drawing.Point(424, 34)
        Me.lblPrm.Size = New System.Drawing.Size(96, 16)
        Me.lblPrm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrm.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPrm.Name = "lblPrm"
        Me.ToolTip1.SetToolTip(Me.lblPrm, "Promedio de los saldos de los días con movimientos")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(520, 18)
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.Text = "Promedio diario"
        Me.Label10.Name = "Label10"
        '
        'lblPrmDia
        '
        Me.lblPrmDia.Location = New System.Drawing.Point(520, 34)
        Me.lblPrmDia.Size = New System.Drawing.Size(96, 16)
        Me.lblPrmDia.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrmDia.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPrmDia.Name = "lblPrmDia"
        Me.ToolTip1.SetToolTip(Me.lblPrmDia, "Saldo promedio diario del rango")
        '
        'lblReg
        '
        Me.lblReg.Location = New System.Drawing.Point(8, 56)
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblReg.Name = "lblReg"
        Me.ToolTip1.SetToolTip(Me.lblReg, "Días con movimientos")
        '
        'lblNomMes
        '
        Me.lblNomMes.Location = New System.Drawing.Point(8, 520)
        Me.lblNomMes.Size = New System.Drawing.Size(104, 24)
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Name = "lblNomMes"
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'PicLogo
        '
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabStop = False
        Me.PicLogo.Location = New System.Drawing.Point(540, 518)
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.Name = "PicLogo"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmCnt_SalDia
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 560)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_SalDia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Saldos por día"
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
