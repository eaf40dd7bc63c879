Namespace TeldeLio
Partial Public Class frmCnt_CenCosto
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
    Friend WithEvents cmsCec As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarCentrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCc As System.Windows.Forms.TextBox
    Friend WithEvents lblNomCec As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpFecImp As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cuenta As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Nombre As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Inicial As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Debe As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Haber As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Final As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblIni As System.Windows.Forms.Label
    Friend WithEvents lblDeb As System.Windows.Forms.Label
    Friend WithEvents lblHab As System.Windows.Forms.Label
    Friend WithEvents lblFin As System.Windows.Forms.Label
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
        Me.cmsCec = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCentrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCc = New System.Windows.Forms.TextBox
        Me.lblNomCec = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpFecImp = New System.Windows.Forms.DateTimePicker
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cuenta = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Nombre = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Inicial = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Debe = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Haber = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Final = New System.Windows.Forms.DataGridTextBoxColumn
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblIni = New System.Windows.Forms.Label
        Me.lblDeb = New System.Windows.Forms.Label
        Me.lblHab = New System.Windows.Forms.Label
        Me.lblFin = New System.Windows.Forms.Label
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
        Me.Consultar.ToolTipText = "Calcular cuentas del centro de costo"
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
        Me.Imprimir.ToolTipText = "Imprimir reporte del centro de costo"
        Me.Imprimir.Name = "Imprimir"
        '
        'cmsCec
        '
        Me.cmsCec.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarCentrosToolStripMenuItem})
        Me.cmsCec.Name = "cmsCec"
        '
        'ConsultarCentrosToolStripMenuItem
        '
        Me.ConsultarCentrosToolStripMenuItem.Text = "Consultar centros de costo"
        Me.ConsultarCentrosToolStripMenuItem.Name = "ConsultarCentrosToolStripMenuItem"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCc)
        Me.GroupBox1.Controls.Add(Me.lblNomCec)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.dtpFecImp)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Size = New System.Drawing.Size(704, 56)
        Me.GroupBox1.Text = "Centro de costo"
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.Name = "GroupBox1"
        '
        'txtCc
        '
        Me.txtCc.Location = New System.Drawing.Point(12, 20)
        Me.txtCc.Size = New System.Drawing.Size(48, 20)
        Me.txtCc.MaxLength = 3
        Me.txtCc.ContextMenuStrip = Me.cmsCec
        Me.txtCc.TabIndex = 0
        Me.txtCc.Name = "txtCc"
        Me.ToolTip1.SetToolTip(Me.txtCc, "Centro de costo (click derecho para consultar)")
        '
        'lblNomCec
        '
        Me.lblNomCec.Location = New System.Drawing.Point(68, 22)
        Me.lblNomCec.Size = New System.Drawing.Size(400, 18)
        Me.lblNomCec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomCec.Name = "lblNomCec"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(496, 24)
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.Text = "Fecha impresión"
        Me.Label4.Name = "Label4"
        '
        'dtpFecImp
        '
        Me.dtpFecImp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecImp.Location = New System.Drawing.Point(596, 20)
        Me.dtpFecImp.Size = New System.Drawing.Size(96, 20)
        Me.dtpFecImp.TabIndex = 1
        Me.dtpFecImp.Name = "dtpFecImp"
        Me.ToolTip1.SetToolTip(Me.dtpFecImp, "Fecha de impresión")
        '
        'grdCdx
        '
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.Location = New System.Drawing.Point(8, 104)
        Me.grdCdx.Size = New System.Drawing.Size(704, 340)
        Me.grdCdx.CaptionText = "CUENTAS DEL CENTRO DE COSTO"
        Me.grdCdx.TabIndex = 2
        Me.grdCdx.Name = "grdCdx"
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cuenta, Me.Nombre, Me.Inicial, Me.Debe, Me.Haber, Me.Final})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Cuenta
        '
        Me.Cuenta.HeaderText = "Cuenta"
        Me.Cuenta.MappingName = "aCta"
        Me.Cuenta.ReadOnly = True
        Me.Cuenta.Width = 120
        '
        'Nombre
        '
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.MappingName = "aNom"
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 180
        '
        'Inicial
        '
        Me.Inicial.HeaderText = "Saldo inicial"
        Me.Inicial.MappingName = "aIni"
        Me.Inicial.Format = "#,##0.00"
        Me.Inicial.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Inicial.ReadOnly = True
        Me.Inicial.Width = 90
        '
        'Debe
        '
        Me.Debe.HeaderText = "Cargos"
        Me.Debe.MappingName = "aDeb"
        Me.Debe.Format = "#,##0.00"
        Me.Debe.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Debe.ReadOnly = True
        Me.Debe.Width = 90
        '
        'Haber
        '
        Me.Haber.HeaderText = "Abonos"
        Me.Haber.MappingName = "aHab"
        Me.Haber.Format = "#,##0.00"
        Me.Haber.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Haber.ReadOnly = True
        Me.Haber.Width = 90
        '
        'Final
        '
        Me.Final.HeaderText = "Saldo final"
        Me.Final.MappingName = "aFin"
        Me.Final.Format = "#,##0.00"
        Me.Final.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Final.ReadOnly = True
        Me.Final.Width = 90
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblReg)
        Me.GroupBox2.Controls.Add(Me.lblIni)
        Me.GroupBox2.Controls.Add(Me.lblDeb)
        Me.GroupBox2.Controls.Add(Me.lblHab)
        Me.GroupBox2.Controls.Add(Me.lblFin)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 448)
        Me.GroupBox2.Size = New System.Drawing.Size(704, 44)
        Me.GroupBox2.Text = "Totales"
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.Name = "GroupBox2"
        '
        'lblReg
        '
        Me.lblReg.Location = New System.Drawing.Point(8, 18)
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblReg.Name = "lblReg"
        Me.ToolTip1.SetToolTip(Me.lblReg, "Total cuentas")
        '
        'lblIni
        '
        Me.lblIni.Location = New System.Drawing.Point(304, 18)
        Me.lblIni.Size = New System.Drawing.Size(96, 16)
        Me.lblIni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIni.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblIni.Name = "lblIni"
        Me.ToolTip1.SetToolTip(Me.lblIni, "Total saldo inicial")
        '
        'lblDeb
        '
        Me.lblDeb.Location = New System.Drawing.Point(400, 18)
        Me.lblDeb.Size = New System.Drawing.Size(96, 16)
        Me.lblDeb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeb.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDeb.Name = "lblDeb"
        Me.ToolTip1.SetToolTip(Me.lblDeb, "Total cargos del mes")
        '
        'lblHab
        '
        Me.lblHab.Location = New System.Drawing.Point(496, 18)
        Me.lblHab.Size = New System.Drawing.Size(96, 16)
        Me.lblHab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHab.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblHab.Name = "lblHab"
        Me.ToolTip1.SetToolTip(Me.lblHab, "Total abonos del mes")
        '
        'lblFin
        '
        Me.lblFin.Location = New System.Drawing.Point(592, 18)
        Me.lblFin.Size = New System.Drawing.Size(96, 16)
        Me.lblFin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFin.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblFin.Name = "lblFin"
        Me.ToolTip1.SetToolTip(Me.lblFin, "Total saldo final")
        '
        'lblNomMes
        '
        Me.lblNomMes.Location = New System.Drawing.Point(8, 500)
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
        Me.PicLogo.Location = New System.Drawing.Point(620, 498)
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.Name = "PicLogo"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmCnt_CenCosto
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(720, 540)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_CenCosto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Reporte por Centro de Costo"
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
