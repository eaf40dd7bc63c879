Namespace TeldeLio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCnt_Tc
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents txt01 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txt02 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txt03 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txt04 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txt05 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txt06 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt12 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txt11 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txt10 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txt09 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txt08 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txt07 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents Label13 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_Tc))
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt06 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txt05 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txt04 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txt03 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txt02 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txt01 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txt12 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txt11 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txt10 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txt09 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txt08 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txt07 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 216)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 45
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt06)
        Me.GroupBox1.Controls.Add(Me.txt05)
        Me.GroupBox1.Controls.Add(Me.txt04)
        Me.GroupBox1.Controls.Add(Me.txt03)
        Me.GroupBox1.Controls.Add(Me.txt02)
        Me.GroupBox1.Controls.Add(Me.txt01)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 160)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "Auditado significa, que no puede modificar pólizas en este período.")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(88, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 20)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Junio"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(88, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 20)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Mayo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(88, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Abril"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(88, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 20)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Marzo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(88, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 20)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Febrero"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(88, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Enero"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txt06
        '
        Me.txt06.Location = New System.Drawing.Point(8, 136)
        Me.txt06.Name = "txt06"
        Me.txt06.Size = New System.Drawing.Size(72, 20)
        Me.txt06.TabIndex = 5
        Me.txt06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt06, "Tipo de cambio promedio mensual")
        '
        'txt05
        '
        Me.txt05.Location = New System.Drawing.Point(8, 112)
        Me.txt05.Name = "txt05"
        Me.txt05.Size = New System.Drawing.Size(72, 20)
        Me.txt05.TabIndex = 4
        Me.txt05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt05, "Tipo de cambio promedio mensual")
        '
        'txt04
        '
        Me.txt04.Location = New System.Drawing.Point(8, 88)
        Me.txt04.Name = "txt04"
        Me.txt04.Size = New System.Drawing.Size(72, 20)
        Me.txt04.TabIndex = 3
        Me.txt04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt04, "Tipo de cambio promedio mensual")
        '
        'txt03
        '
        Me.txt03.Location = New System.Drawing.Point(8, 64)
        Me.txt03.Name = "txt03"
        Me.txt03.Size = New System.Drawing.Size(72, 20)
        Me.txt03.TabIndex = 2
        Me.txt03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt03, "Tipo de cambio promedio mensual")
        '
        'txt02
        '
        Me.txt02.Location = New System.Drawing.Point(8, 40)
        Me.txt02.Name = "txt02"
        Me.txt02.Size = New System.Drawing.Size(72, 20)
        Me.txt02.TabIndex = 1
        Me.txt02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt02, "Tipo de cambio promedio mensual")
        '
        'txt01
        '
        Me.txt01.Location = New System.Drawing.Point(8, 16)
        Me.txt01.Name = "txt01"
        Me.txt01.Size = New System.Drawing.Size(72, 20)
        Me.txt01.TabIndex = 0
        Me.txt01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt01, "Tipo de cambio promedio mensual")
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 2
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txt12)
        Me.GroupBox3.Controls.Add(Me.txt11)
        Me.GroupBox3.Controls.Add(Me.txt10)
        Me.GroupBox3.Controls.Add(Me.txt09)
        Me.GroupBox3.Controls.Add(Me.txt08)
        Me.GroupBox3.Controls.Add(Me.txt07)
        Me.GroupBox3.Location = New System.Drawing.Point(184, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(168, 160)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Auditado significa, que no puede modificar pólizas en este período.")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(88, 136)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 20)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Diciembre"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(88, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 20)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Noviembre"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(88, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 20)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Octubre"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(88, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 20)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Septiembre"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(88, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 20)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Agosto"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(88, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 20)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Julio"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txt12
        '
        Me.txt12.Location = New System.Drawing.Point(8, 136)
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(72, 20)
        Me.txt12.TabIndex = 5
        Me.txt12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt12, "Tipo de cambio promedio mensual")
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(8, 112)
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(72, 20)
        Me.txt11.TabIndex = 4
        Me.txt11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt11, "Tipo de cambio promedio mensual")
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(8, 88)
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(72, 20)
        Me.txt10.TabIndex = 3
        Me.txt10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt10, "Tipo de cambio promedio mensual")
        '
        'txt09
        '
        Me.txt09.Location = New System.Drawing.Point(8, 64)
        Me.txt09.Name = "txt09"
        Me.txt09.Size = New System.Drawing.Size(72, 20)
        Me.txt09.TabIndex = 2
        Me.txt09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt09, "Tipo de cambio promedio mensual")
        '
        'txt08
        '
        Me.txt08.Location = New System.Drawing.Point(8, 40)
        Me.txt08.Name = "txt08"
        Me.txt08.Size = New System.Drawing.Size(72, 20)
        Me.txt08.TabIndex = 1
        Me.txt08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt08, "Tipo de cambio promedio mensual")
        '
        'txt07
        '
        Me.txt07.Location = New System.Drawing.Point(8, 16)
        Me.txt07.Name = "txt07"
        Me.txt07.Size = New System.Drawing.Size(72, 20)
        Me.txt07.TabIndex = 0
        Me.txt07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txt07, "Tipo de cambio promedio mensual")
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Grabar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(374, 28)
        Me.tbaPrincipal.TabIndex = 46
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(360, 176)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(172, 232)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(196, 16)
        Me.Label13.TabIndex = 48
        Me.Label13.Text = "Para Estados Financieros en Dólares"
        '
        'frmCnt_Tc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(374, 252)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCnt_Tc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad - Tipo de Cambio"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
