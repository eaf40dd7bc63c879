Namespace TeldeLio
Partial Public Class frmCnt_DiasRegVta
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
    Friend WithEvents Liberar As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdDia As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Poliza As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Descripcion As System.Windows.Forms.DataGridTextBoxColumn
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
        Me.Liberar = New System.Windows.Forms.ToolBarButton
        Me.grdDia = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Fecha = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Poliza = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Descripcion = New System.Windows.Forms.DataGridTextBoxColumn
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblAno = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.grdDia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ExhibeTodo, Me.ToolBarButton3, Me.Liberar})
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
        'Liberar
        '
        Me.Liberar.Text = "Liberar día"
        Me.Liberar.ToolTipText = "Liberar el día seleccionado para registrarlo de nuevo"
        Me.Liberar.Name = "Liberar"
        '
        'grdDia
        '
        Me.grdDia.DataMember = ""
        Me.grdDia.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDia.ReadOnly = True
        Me.grdDia.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdDia.Location = New System.Drawing.Point(8, 40)
        Me.grdDia.Size = New System.Drawing.Size(544, 360)
        Me.grdDia.CaptionText = "DIAS DE VENTA REGISTRADOS"
        Me.grdDia.TabIndex = 1
        Me.grdDia.Name = "grdDia"
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdDia
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fecha, Me.Poliza, Me.Descripcion})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdDia"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Fecha
        '
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.MappingName = "aFec"
        Me.Fecha.Format = "dd/MM/yyyy"
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 80
        '
        'Poliza
        '
        Me.Poliza.HeaderText = "Póliza"
        Me.Poliza.MappingName = "aPol"
        Me.Poliza.ReadOnly = True
        Me.Poliza.Width = 130
        '
        'Descripcion
        '
        Me.Descripcion.HeaderText = "Descripción"
        Me.Descripcion.MappingName = "aDescPol"
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 300
        '
        'lblReg
        '
        Me.lblReg.Location = New System.Drawing.Point(8, 412)
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblReg.Name = "lblReg"
        Me.ToolTip1.SetToolTip(Me.lblReg, "Total de días registrados")
        '
        'lblAno
        '
        Me.lblAno.Location = New System.Drawing.Point(64, 412)
        Me.lblAno.Size = New System.Drawing.Size(48, 16)
        Me.lblAno.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAno.Name = "lblAno"
        Me.ToolTip1.SetToolTip(Me.lblAno, "Año de operación")
        '
        'PicLogo
        '
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabStop = False
        Me.PicLogo.Location = New System.Drawing.Point(452, 412)
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.Name = "PicLogo"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmCnt_DiasRegVta
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(560, 460)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblAno)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.grdDia)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_DiasRegVta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Días de venta registrados"
        CType(Me.grdDia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
