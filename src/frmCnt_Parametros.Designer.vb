Namespace TeldeLio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCnt_Parametros
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ctxtIva As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblS8 As System.Windows.Forms.Label
    Friend WithEvents lblS7 As System.Windows.Forms.Label
    Friend WithEvents lblS6 As System.Windows.Forms.Label
    Friend WithEvents lblS5 As System.Windows.Forms.Label
    Friend WithEvents lblS4 As System.Windows.Forms.Label
    Friend WithEvents lblS3 As System.Windows.Forms.Label
    Friend WithEvents lblS2 As System.Windows.Forms.Label
    Friend WithEvents lblS1 As System.Windows.Forms.Label
    Friend WithEvents btnS8 As System.Windows.Forms.Button
    Friend WithEvents btnS7 As System.Windows.Forms.Button
    Friend WithEvents btnS6 As System.Windows.Forms.Button
    Friend WithEvents btnS5 As System.Windows.Forms.Button
    Friend WithEvents btnS4 As System.Windows.Forms.Button
    Friend WithEvents btnS3 As System.Windows.Forms.Button
    Friend WithEvents btnS2 As System.Windows.Forms.Button
    Friend WithEvents btnS1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_Parametros))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ctxtIva = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.lblS8 = New System.Windows.Forms.Label()
        Me.lblS7 = New System.Windows.Forms.Label()
        Me.lblS6 = New System.Windows.Forms.Label()
        Me.lblS5 = New System.Windows.Forms.Label()
        Me.lblS4 = New System.Windows.Forms.Label()
        Me.lblS3 = New System.Windows.Forms.Label()
        Me.lblS2 = New System.Windows.Forms.Label()
        Me.lblS1 = New System.Windows.Forms.Label()
        Me.btnS8 = New System.Windows.Forms.Button()
        Me.btnS7 = New System.Windows.Forms.Button()
        Me.btnS6 = New System.Windows.Forms.Button()
        Me.btnS5 = New System.Windows.Forms.Button()
        Me.btnS4 = New System.Windows.Forms.Button()
        Me.btnS3 = New System.Windows.Forms.Button()
        Me.btnS2 = New System.Windows.Forms.Button()
        Me.btnS1 = New System.Windows.Forms.Button()
        Me.txtDes = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.Grabar = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkIva = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctxtIva
        '
        Me.ctxtIva.Location = New System.Drawing.Point(40, 40)
        Me.ctxtIva.MaxLength = 7
        Me.ctxtIva.Name = "ctxtIva"
        Me.ctxtIva.Size = New System.Drawing.Size(48, 20)
        Me.ctxtIva.TabIndex = 1
        Me.ctxtIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ctxtIva, "Porcentaje de iva")
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "0"
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Items.AddRange(New Object() {"Alimentos", "Bebidas", "Cover", "Tienda", "Otros"})
        Me.cmbTipo.Location = New System.Drawing.Point(128, 40)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(72, 21)
        Me.cmbTipo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTipo, "Tipo de plu")
        Me.cmbTipo.ValueMember = "0"
        '
        'lblS8
        '
        Me.lblS8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS8.Location = New System.Drawing.Point(40, 208)
        Me.lblS8.Name = "lblS8"
        Me.lblS8.Size = New System.Drawing.Size(67, 24)
        Me.lblS8.TabIndex = 15
        Me.lblS8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblS8, "Tipo de plu asignado")
        '
        'lblS7
        '
        Me.lblS7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS7.Location = New System.Drawing.Point(40, 184)
        Me.lblS7.Name = "lblS7"
        Me.lblS7.Size = New System.Drawing.Size(67, 24)
        Me.lblS7.TabIndex = 14
        Me.lblS7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblS7, "Tipo de plu asignado")
        '
        'lblS6
        '
        Me.lblS6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS6.Location = New System.Drawing.Point(40, 160)
        Me.lblS6.Name = "lblS6"
        Me.lblS6.Size = New System.Drawing.Size(67, 24)
        Me.lblS6.TabIndex = 13
        Me.lblS6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblS6, "Tipo de plu asignado")
        '
        'lblS5
        '
        Me.lblS5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS5.Location = New System.Drawing.Point(40, 136)
        Me.lblS5.Name = "lblS5"
        Me.lblS5.Size = New System.Drawing.Size(67, 24)
        Me.lblS5.TabIndex = 12
        Me.lblS5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblS5, "Tipo de plu asignado")
        '
        'lblS4
        '
        Me.lblS4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS4.Location = New System.Drawing.Point(40, 112)
        Me.lblS4.Name = "lblS4"
        Me.lblS4.Size = New System.Drawing.Size(67, 24)
        Me.lblS4.TabIndex = 11
        Me.lblS4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblS4, "Tipo de plu asignado")
        '
        'lblS3
        '
        Me.lblS3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS3.Location = New System.Drawing.Point(40, 88)
        Me.lblS3.Name = "lblS3"
        Me.lblS3.Size = New System.Drawing.Size(67, 24)
        Me.lblS3.TabIndex = 10
        Me.lblS3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblS3, "Tipo de plu asignado")
        '
        'lblS2
        '
        Me.lblS2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS2.Location = New System.Drawing.Point(40, 64)
        Me.lblS2.Name = "lblS2"
        Me.lblS2.Size = New System.Drawing.Size(67, 24)
        Me.lblS2.TabIndex = 9
        Me.lblS2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblS2, "Tipo de plu asignado")
        '
        'lblS1
        '
        Me.lblS1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS1.Location = New System.Drawing.Point(40, 40)
        Me.lblS1.Name = "lblS1"
        Me.lblS1.Size = New System.Drawing.Size(67, 24)
        Me.lblS1.TabIndex = 8
        Me.lblS1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblS1, "Tipo de plu asignado")
        '
        'btnS8
        '
        Me.btnS8.Location = New System.Drawing.Point(8, 208)
        Me.btnS8.Name = "btnS8"
        Me.btnS8.Size = New System.Drawing.Size(24, 24)
        Me.btnS8.TabIndex = 8
        Me.btnS8.Text = "8"
        Me.ToolTip1.SetToolTip(Me.btnS8, "Supercategoria.  Clic para asignar tipo de plu.")
        '
        'btnS7
        '
        Me.btnS7.Location = New System.Drawing.Point(8, 184)
        Me.btnS7.Name = "btnS7"
        Me.btnS7.Size = New System.Drawing.Size(24, 24)
        Me.btnS7.TabIndex = 7
        Me.btnS7.Text = "7"
        Me.ToolTip1.SetToolTip(Me.btnS7, "Supercategoria.  Clic para asignar tipo de plu.")
        '
        'btnS6
        '
        Me.btnS6.Location = New System.Drawing.Point(8, 160)
        Me.btnS6.Name = "btnS6"
        Me.btnS6.Size = New System.Drawing.Size(24, 24)
        Me.btnS6.TabIndex = 6
        Me.btnS6.Text = "6"
        Me.ToolTip1.SetToolTip(Me.btnS6, "Supercategoria.  Clic para asignar tipo de plu.")
        '
        'btnS5
        '
        Me.btnS5.Location = New System.Drawing.Point(8, 136)
        Me.btnS5.Name = "btnS5"
        Me.btnS5.Size = New System.Drawing.Size(24, 24)
        Me.btnS5.TabIndex = 5
        Me.btnS5.Text = "5"
        Me.ToolTip1.SetToolTip(Me.btnS5, "Supercategoria.  Clic para asignar tipo de plu.")
        '
        'btnS4
        '
        Me.btnS4.Location = New System.Drawing.Point(8, 112)
        Me.btnS4.Name = "btnS4"
        Me.btnS4.Size = New System.Drawing.Size(24, 24)
        Me.btnS4.TabIndex = 4
        Me.btnS4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.btnS4, "Supercategoria.  Clic para asignar tipo de plu.")
        '
        'btnS3
        '
        Me.btnS3.Location = New System.Drawing.Point(8, 88)
        Me.btnS3.Name = "btnS3"
        Me.btnS3.Size = New System.Drawing.Size(24, 24)
        Me.btnS3.TabIndex = 3
        Me.btnS3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.btnS3, "Supercategoria.  Clic para asignar tipo de plu.")
        '
        'btnS2
        '
        Me.btnS2.Location = New System.Drawing.Point(8, 64)
        Me.btnS2.Name = "btnS2"
        Me.btnS2.Size = New System.Drawing.Size(24, 24)
        Me.btnS2.TabIndex = 2
        Me.btnS2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.btnS2, "Supercategoria.  Clic para asignar tipo de plu.")
        '
        'btnS1
        '
        Me.btnS1.Location = New System.Drawing.Point(8, 40)
        Me.btnS1.Name = "btnS1"
        Me.btnS1.Size = New System.Drawing.Size(24, 24)
        Me.btnS1.TabIndex = 1
        Me.btnS1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.btnS1, "Supercategoria.  Clic para asignar tipo de plu.")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(8, 24)
        Me.txtDes.MaxLength = 150
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(336, 20)
        Me.txtDes.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtDes, "Concepto de la interfase de ventas")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(352, 360)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 49
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Interfase Ventas")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(184, 64)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 50
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Interfase a Operación")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 352)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 40
        Me.PicLogo.TabStop = False
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 2
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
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
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Grabar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(382, 28)
        Me.tbaPrincipal.TabIndex = 39
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkIva)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.ctxtIva)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(248, 48)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(112, 72)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'chkIva
        '
        Me.chkIva.Location = New System.Drawing.Point(8, 16)
        Me.chkIva.Name = "chkIva"
        Me.chkIva.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkIva.Size = New System.Drawing.Size(80, 24)
        Me.chkIva.TabIndex = 0
        Me.chkIva.Text = "Iva incluido"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Iva"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(88, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "%"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(368, 312)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cmbTipo)
        Me.GroupBox3.Controls.Add(Me.lblS8)
        Me.GroupBox3.Controls.Add(Me.lblS7)
        Me.GroupBox3.Controls.Add(Me.lblS6)
        Me.GroupBox3.Controls.Add(Me.lblS5)
        Me.GroupBox3.Controls.Add(Me.lblS4)
        Me.GroupBox3.Controls.Add(Me.lblS3)
        Me.GroupBox3.Controls.Add(Me.lblS2)
        Me.GroupBox3.Controls.Add(Me.lblS1)
        Me.GroupBox3.Controls.Add(Me.btnS8)
        Me.GroupBox3.Controls.Add(Me.btnS7)
        Me.GroupBox3.Controls.Add(Me.btnS6)
        Me.GroupBox3.Controls.Add(Me.btnS5)
        Me.GroupBox3.Controls.Add(Me.btnS4)
        Me.GroupBox3.Controls.Add(Me.btnS3)
        Me.GroupBox3.Controls.Add(Me.btnS2)
        Me.GroupBox3.Controls.Add(Me.btnS1)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(208, 240)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 16)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Asignar tipo de plu a supercategoria"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.txtDes)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 256)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(352, 48)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(336, 16)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Concepto de la interfase de ventas"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmCnt_Parametros
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(382, 388)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_Parametros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Parámetros de interfase"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
