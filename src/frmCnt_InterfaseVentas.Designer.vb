Option Strict On
Option Explicit On 
Namespace TeldeLio
Partial Public Class frmCnt_InterfaseVentas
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefConIntVta As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConConIntVta As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConIntVta As System.Windows.Forms.MenuItem
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PicSierra As System.Windows.Forms.PictureBox
    Friend WithEvents mnuIva As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuCarVta As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCnt_InterfaseVentas))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuIva = New System.Windows.Forms.MenuItem()
        Me.mnuCarVta = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuDefConIntVta = New System.Windows.Forms.MenuItem()
        Me.mnuConConIntVta = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuConIntVta = New System.Windows.Forms.MenuItem()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.PicSierra = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIva, Me.mnuCarVta, Me.MenuItem3, Me.mnuDefConIntVta, Me.mnuConConIntVta, Me.MenuItem2, Me.mnuConIntVta})
        Me.MenuItem1.Text = "Interfase Ventas"
        '
        'mnuIva
        '
        Me.mnuIva.Index = 0
        Me.mnuIva.Text = "&Definir parámetros de interfase de ventas"
        '
        'mnuCarVta
        '
        Me.mnuCarVta.Index = 1
        Me.mnuCarVta.Text = "Definir carpeta de &ventas"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'mnuDefConIntVta
        '
        Me.mnuDefConIntVta.Index = 3
        Me.mnuDefConIntVta.Text = "D&efinir conceptos de interfase de ventas"
        '
        'mnuConConIntVta
        '
        Me.mnuConConIntVta.Index = 4
        Me.mnuConConIntVta.Text = "Consultar &conceptos de interfase de ventas"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'mnuConIntVta
        '
        Me.mnuConIntVta.Index = 6
        Me.mnuConIntVta.Text = "Consultar &interfase de ventas"
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 104)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 42
        Me.PicLogo.TabStop = False
        '
        'PicSierra
        '
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Location = New System.Drawing.Point(16, 16)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(304, 80)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 43
        Me.PicSierra.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(304, 120)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 48
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Interfase Ventas")
        '
        'frmCnt_InterfaseVentas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(334, 143)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PicSierra)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmCnt_InterfaseVentas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contabilidad - Interfase de Ventas"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
