Namespace TeldeLio
Partial Public Class frmCnt_BorPol
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdPol As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Poliza As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents tDebe As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents tHaber As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescPol As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cuenta As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Borrar = New System.Windows.Forms.ToolBarButton
        Me.grdPol = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Poliza = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Fecha = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.tDebe = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.tHaber = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.DescPol = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.Cuenta = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Descripcion = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Debe = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Haber = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.grdPol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Borrar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.Borrar.Text = "Borrar"
        Me.Borrar.ToolTipText = "Borrar la póliza seleccionada"
        '
        'grdPol, grdCdx
        '
        Me.grdPol.CaptionText = "Pólizas del mes"
        Me.grdPol.DataMember = ""
        Me.grdPol.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPol.Location = New System.Drawing.Point(8, 36)
        Me.grdPol.Name = "grdPol"
        Me.grdPol.ReadOnly = True
        Me.grdPol.Size = New System.Drawing.Size(680, 220)
        Me.grdPol.TabIndex = 1
        Me.grdPol.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 264)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(800, 200)
        Me.grdCdx.TabIndex = 2
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.Poliza.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Poliza.Format = ""
        Me.Poliza.HeaderText = "Póliza"
        Me.Poliza.MappingName = "aPol"
        Me.Poliza.NullText = ""
        Me.Poliza.ReadOnly = True
        Me.Poliza.Width = 70
        Me.Fecha.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Fecha.Format = "dd/MM/yyyy"
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.MappingName = "aFec"
        Me.Fecha.NullText = ""
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 75
        Me.tDebe.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.tDebe.Format = "#,##0.00"
        Me.tDebe.HeaderText = "Debe"
        Me.tDebe.MappingName = "aDeb"
        Me.tDebe.NullText = ""
        Me.tDebe.ReadOnly = True
        Me.tDebe.Width = 100
        Me.tHaber.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.tHaber.Format = "#,##0.00"
        Me.tHaber.HeaderText = "Haber"
        Me.tHaber.MappingName = "aHab"
        Me.tHaber.NullText = ""
        Me.tHaber.ReadOnly = True
        Me.tHaber.Width = 100
        Me.DescPol.Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.DescPol.Format = ""
        Me.DescPol.HeaderText = "Descripción"
        Me.DescPol.MappingName = "aDescPol"
        Me.DescPol.NullText = ""
        Me.DescPol.ReadOnly = True
        Me.DescPol.Width = 330
        Me.DataGridTableStyle1.DataGrid = Me.grdPol
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Poliza, Me.Fecha, Me.tDebe, Me.tHaber, Me.DescPol})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdPol"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.Cuenta.Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.Cuenta.Format = ""
        Me.Cuenta.HeaderText = "Cuenta"
        Me.Cuenta.MappingName = "aCta"
        Me.Cuenta.NullText = ""
        Me.Cuenta.ReadOnly = True
        Me.Cuenta.Width = 115
        Me.Nombre.Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.Nombre.Format = ""
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.MappingName = "aNom"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 190
        Me.Descripcion.Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.Descripcion.Format = ""
        Me.Descripcion.HeaderText = "Descripción"
        Me.Descripcion.MappingName = "aDes"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 225
        Me.Debe.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Debe.Format = "#,##0.00"
        Me.Debe.HeaderText = "Debe"
        Me.Debe.MappingName = "aDeb"
        Me.Debe.NullText = ""
        Me.Debe.ReadOnly = True
        Me.Debe.Width = 100
        Me.Haber.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Haber.Format = "#,##0.00"
        Me.Haber.HeaderText = "Haber"
        Me.Haber.MappingName = "aHab"
        Me.Haber.NullText = ""
        Me.Haber.ReadOnly = True
        Me.Haber.Width = 100
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cuenta, Me.Nombre, Me.Descripcion, Me.Debe, Me.Haber})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "grdCdx"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtNombre)
        Me.GroupBox1.Location = New System.Drawing.Point(120, 472)
        Me.GroupBox1.Size = New System.Drawing.Size(200, 48)
        Me.GroupBox1.TabStop = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(184, 16)
        Me.Label1.Text = "Búsqueda por póliza"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.txtNombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 8
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(184, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Tipo y folio de la póliza")
        '
        'lblNomMes, lblReg
        '
        Me.lblNomMes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomMes.Location = New System.Drawing.Point(696, 36)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(112, 20)
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(696, 64)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(112, 20)
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de pólizas")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 488)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabStop = False
        '
        'frmCnt_BorPol
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(816, 528)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.grdPol)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_BorPol"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Borrar Pólizas"
        CType(Me.grdPol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
