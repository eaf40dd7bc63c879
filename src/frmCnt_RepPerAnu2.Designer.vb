Namespace TeldeLio
Partial Public Class frmCnt_RepPerAnu2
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
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFecImp As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdRepPer As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Nombre As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblAno As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpFecImp = New System.Windows.Forms.DateTimePicker
        Me.grdRepPer = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Nombre = New System.Windows.Forms.DataGridTextBoxColumn
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblAno = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.grdRepPer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ExhibeTodo, Me.ToolBarButton3, Me.Imprimir})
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
        'ExhibeTodo
        '
        Me.ExhibeTodo.Text = "Exhibe Todo"
        Me.ExhibeTodo.ToolTipText = "Exhibe Todo"
        Me.ExhibeTodo.Name = "ExhibeTodo"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton3.Name = "ToolBarButton3"
        '
        'Imprimir
        '
        Me.Imprimir.Text = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir el reporte seleccionado, doce meses"
        Me.Imprimir.Name = "Imprimir"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtNombre)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpFecImp)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Size = New System.Drawing.Size(504, 56)
        Me.GroupBox1.Text = "Filtro"
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.Name = "GroupBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.Text = "Nombre"
        Me.Label1.Name = "Label1"
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(68, 20)
        Me.txtNombre.Size = New System.Drawing.Size(200, 20)
        Me.txtNombre.MaxLength = 80
        Me.txtNombre.TabIndex = 0
        Me.txtNombre.Name = "txtNombre"
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Filtro por nombre del reporte")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(292, 24)
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.Text = "Fecha impresión"
        Me.Label2.Name = "Label2"
        '
        'dtpFecImp
        '
        Me.dtpFecImp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecImp.Location = New System.Drawing.Point(392, 20)
        Me.dtpFecImp.Size = New System.Drawing.Size(96, 20)
        Me.dtpFecImp.TabIndex = 1
        Me.dtpFecImp.Name = "dtpFecImp"
        Me.ToolTip1.SetToolTip(Me.dtpFecImp, "Fecha de impresión")
        '
        'grdRepPer
        '
        Me.grdRepPer.DataMember = ""
        Me.grdRepPer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRepPer.ReadOnly = True
        Me.grdRepPer.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdRepPer.Location = New System.Drawing.Point(8, 104)
        Me.grdRepPer.Size = New System.Drawing.Size(504, 300)
        Me.grdRepPer.CaptionText = "REPORTES PERSONALIZADOS"
        Me.grdRepPer.TabIndex = 2
        Me.grdRepPer.Name = "grdRepPer"
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdRepPer
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Nombre})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdRepPer"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Clave
        '
        Me.Clave.HeaderText = "Clave"
        Me.Clave.MappingName = "aRep"
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 60
        '
        'Nombre
        '
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.MappingName = "aTit"
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 400
        '
        'lblReg
        '
        Me.lblReg.Location = New System.Drawing.Point(8, 416)
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblReg.Name = "lblReg"
        Me.ToolTip1.SetToolTip(Me.lblReg, "Total registros")
        '
        'lblAno
        '
        Me.lblAno.Location = New System.Drawing.Point(64, 416)
        Me.lblAno.Size = New System.Drawing.Size(48, 16)
        Me.lblAno.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAno.Name = "lblAno"
        Me.ToolTip1.SetToolTip(Me.lblAno, "Año del reporte")
        '
        'PicLogo
        '
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabStop = False
        Me.PicLogo.Location = New System.Drawing.Point(420, 424)
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.Name = "PicLogo"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmCnt_RepPerAnu2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 470)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblAno)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.grdRepPer)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_RepPerAnu2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Reporte Personalizado Anual"
        CType(Me.grdRepPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
