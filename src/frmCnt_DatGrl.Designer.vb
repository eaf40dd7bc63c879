Namespace TeldeLio
Partial Public Class frmCnt_DatGrl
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEmpresa As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDom As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCol As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCiu As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRfc As System.Windows.Forms.TextBox
    Friend WithEvents chkOpe As System.Windows.Forms.CheckBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblEmpresa = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDom = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCol = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCiu = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRfc = New System.Windows.Forms.TextBox
        Me.chkOpe = New System.Windows.Forms.CheckBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Size = New System.Drawing.Size(456, 184)
        Me.GroupBox1.TabStop = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.Text = "Empresa"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEmpresa.Location = New System.Drawing.Point(104, 20)
        Me.lblEmpresa.Name = "lblEmpresa"
        Me.lblEmpresa.Size = New System.Drawing.Size(336, 20)
        Me.lblEmpresa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmpresa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEmpresa, "Nombre de la empresa (licencia)")
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblEmpresa)
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Size = New System.Drawing.Size(88, 20)
        Me.Label2.Text = "Domicilio"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtDom.Location = New System.Drawing.Point(104, 48)
        Me.txtDom.Name = "txtDom"
        Me.txtDom.Size = New System.Drawing.Size(336, 20)
        Me.txtDom.MaxLength = 80
        Me.txtDom.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtDom, "Calle y número")
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDom)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(16, 76)
        Me.Label3.Size = New System.Drawing.Size(88, 20)
        Me.Label3.Text = "Colonia"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtCol.Location = New System.Drawing.Point(104, 76)
        Me.txtCol.Name = "txtCol"
        Me.txtCol.Size = New System.Drawing.Size(336, 20)
        Me.txtCol.MaxLength = 80
        Me.txtCol.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCol, "Colonia")
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCol)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(16, 104)
        Me.Label4.Size = New System.Drawing.Size(88, 20)
        Me.Label4.Text = "Ciudad"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtCiu.Location = New System.Drawing.Point(104, 104)
        Me.txtCiu.Name = "txtCiu"
        Me.txtCiu.Size = New System.Drawing.Size(336, 20)
        Me.txtCiu.MaxLength = 80
        Me.txtCiu.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCiu, "Ciudad y estado")
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtCiu)
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(16, 132)
        Me.Label5.Size = New System.Drawing.Size(88, 20)
        Me.Label5.Text = "R.F.C."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtRfc.Location = New System.Drawing.Point(104, 132)
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.Size = New System.Drawing.Size(120, 20)
        Me.txtRfc.MaxLength = 13
        Me.txtRfc.TabIndex = 4
        Me.txtRfc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ToolTip1.SetToolTip(Me.txtRfc, "Registro federal de contribuyentes")
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtRfc)
        Me.chkOpe.Location = New System.Drawing.Point(104, 156)
        Me.chkOpe.Name = "chkOpe"
        Me.chkOpe.Size = New System.Drawing.Size(240, 20)
        Me.chkOpe.TabIndex = 5
        Me.chkOpe.Text = "Interfase a Operación activada"
        Me.ToolTip1.SetToolTip(Me.chkOpe, "Sin marca, la interfase a Operación queda inactivada en forma manual")
        Me.GroupBox1.Controls.Add(Me.chkOpe)
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 224)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabStop = False
        Me.ErrorProv.ContainerControl = Me
        '
        'frmCnt_DatGrl
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(470, 262)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_DatGrl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Datos Generales"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
