Namespace TeldeLio
Partial Public Class frmCnt_MesAud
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
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chk01 As System.Windows.Forms.CheckBox
    Friend WithEvents chk02 As System.Windows.Forms.CheckBox
    Friend WithEvents chk03 As System.Windows.Forms.CheckBox
    Friend WithEvents chk04 As System.Windows.Forms.CheckBox
    Friend WithEvents chk05 As System.Windows.Forms.CheckBox
    Friend WithEvents chk06 As System.Windows.Forms.CheckBox
    Friend WithEvents chk07 As System.Windows.Forms.CheckBox
    Friend WithEvents chk08 As System.Windows.Forms.CheckBox
    Friend WithEvents chk09 As System.Windows.Forms.CheckBox
    Friend WithEvents chk10 As System.Windows.Forms.CheckBox
    Friend WithEvents chk11 As System.Windows.Forms.CheckBox
    Friend WithEvents chk12 As System.Windows.Forms.CheckBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chk01 = New System.Windows.Forms.CheckBox
        Me.chk02 = New System.Windows.Forms.CheckBox
        Me.chk03 = New System.Windows.Forms.CheckBox
        Me.chk04 = New System.Windows.Forms.CheckBox
        Me.chk05 = New System.Windows.Forms.CheckBox
        Me.chk06 = New System.Windows.Forms.CheckBox
        Me.chk07 = New System.Windows.Forms.CheckBox
        Me.chk08 = New System.Windows.Forms.CheckBox
        Me.chk09 = New System.Windows.Forms.CheckBox
        Me.chk10 = New System.Windows.Forms.CheckBox
        Me.chk11 = New System.Windows.Forms.CheckBox
        Me.chk12 = New System.Windows.Forms.CheckBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Grabar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.Grabar.Text = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'GroupBox1, GroupBox2: one check box per month
        '
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Size = New System.Drawing.Size(152, 168)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Meses auditados"
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "Auditado significa, que no puede modificar pólizas en este período.")
        Me.GroupBox2.Location = New System.Drawing.Point(168, 32)
        Me.GroupBox2.Size = New System.Drawing.Size(152, 168)
        Me.GroupBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Auditado significa, que no puede modificar pólizas en este período.")
        Me.chk01.Location = New System.Drawing.Point(16, 16)
        Me.chk01.Name = "chk01"
        Me.chk01.Size = New System.Drawing.Size(120, 20)
        Me.chk01.TabIndex = 0
        Me.chk01.Text = "Enero"
        Me.GroupBox1.Controls.Add(Me.chk01)
        Me.chk02.Location = New System.Drawing.Point(16, 40)
        Me.chk02.Name = "chk02"
        Me.chk02.Size = New System.Drawing.Size(120, 20)
        Me.chk02.TabIndex = 1
        Me.chk02.Text = "Febrero"
        Me.GroupBox1.Controls.Add(Me.chk02)
        Me.chk03.Location = New System.Drawing.Point(16, 64)
        Me.chk03.Name = "chk03"
        Me.chk03.Size = New System.Drawing.Size(120, 20)
        Me.chk03.TabIndex = 2
        Me.chk03.Text = "Marzo"
        Me.GroupBox1.Controls.Add(Me.chk03)
        Me.chk04.Location = New System.Drawing.Point(16, 88)
        Me.chk04.Name = "chk04"
        Me.chk04.Size = New System.Drawing.Size(120, 20)
        Me.chk04.TabIndex = 3
        Me.chk04.Text = "Abril"
        Me.GroupBox1.Controls.Add(Me.chk04)
        Me.chk05.Location = New System.Drawing.Point(16, 112)
        Me.chk05.Name = "chk05"
        Me.chk05.Size = New System.Drawing.Size(120, 20)
        Me.chk05.TabIndex = 4
        Me.chk05.Text = "Mayo"
        Me.GroupBox1.Controls.Add(Me.chk05)
        Me.chk06.Location = New System.Drawing.Point(16, 136)
        Me.chk06.Name = "chk06"
        Me.chk06.Size = New System.Drawing.Size(120, 20)
        Me.chk06.TabIndex = 5
        Me.chk06.Text = "Junio"
        Me.GroupBox1.Controls.Add(Me.chk06)
        Me.chk07.Location = New System.Drawing.Point(16, 16)
        Me.chk07.Name = "chk07"
        Me.chk07.Size = New System.Drawing.Size(120, 20)
        Me.chk07.TabIndex = 6
        Me.chk07.Text = "Julio"
        Me.GroupBox2.Controls.Add(Me.chk07)
        Me.chk08.Location = New System.Drawing.Point(16, 40)
        Me.chk08.Name = "chk08"
        Me.chk08.Size = New System.Drawing.Size(120, 20)
        Me.chk08.TabIndex = 7
        Me.chk08.Text = "Agosto"
        Me.GroupBox2.Controls.Add(Me.chk08)
        Me.chk09.Location = New System.Drawing.Point(16, 64)
        Me.chk09.Name = "chk09"
        Me.chk09.Size = New System.Drawing.Size(120, 20)
        Me.chk09.TabIndex = 8
        Me.chk09.Text = "Septiembre"
        Me.GroupBox2.Controls.Add(Me.chk09)
        Me.chk10.Location = New System.Drawing.Point(16, 88)
        Me.chk10.Name = "chk10"
        Me.chk10.Size = New System.Drawing.Size(120, 20)
        Me.chk10.TabIndex = 9
        Me.chk10.Text = "Octubre"
        Me.GroupBox2.Controls.Add(Me.chk10)
        Me.chk11.Location = New System.Drawing.Point(16, 112)
        Me.chk11.Name = "chk11"
        Me.chk11.Size = New System.Drawing.Size(120, 20)
        Me.chk11.TabIndex = 10
        Me.chk11.Text = "Noviembre"
        Me.GroupBox2.Controls.Add(Me.chk11)
        Me.chk12.Location = New System.Drawing.Point(16, 136)
        Me.chk12.Name = "chk12"
        Me.chk12.Size = New System.Drawing.Size(120, 20)
        Me.chk12.TabIndex = 11
        Me.chk12.Text = "Diciembre"
        Me.GroupBox2.Controls.Add(Me.chk12)
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 208)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabStop = False
        '
        'frmCnt_MesAud
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(328, 246)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_MesAud"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Auditar Mes"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
