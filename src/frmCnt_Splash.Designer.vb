Namespace TeldeLio
Partial Public Class frmCnt_Splash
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

    Friend WithEvents PicSierra As System.Windows.Forms.PictureBox
    Friend WithEvents lblSistema As System.Windows.Forms.Label
    Friend WithEvents lblDatos As System.Windows.Forms.Label
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.PicSierra = New System.Windows.Forms.PictureBox
        Me.lblSistema = New System.Windows.Forms.Label
        Me.lblDatos = New System.Windows.Forms.Label
        Me.lblVer = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicSierra
        '
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Location = New System.Drawing.Point(24, 16)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(304, 80)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 0
        Me.PicSierra.TabStop = False
        '
        'lblSistema
        '
        Me.lblSistema.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblSistema.Location = New System.Drawing.Point(8, 108)
        Me.lblSistema.Name = "lblSistema"
        Me.lblSistema.Size = New System.Drawing.Size(336, 24)
        Me.lblSistema.TabIndex = 1
        Me.lblSistema.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDatos
        '
        Me.lblDatos.Location = New System.Drawing.Point(8, 136)
        Me.lblDatos.Name = "lblDatos"
        Me.lblDatos.Size = New System.Drawing.Size(336, 16)
        Me.lblDatos.TabIndex = 2
        Me.lblDatos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVer
        '
        Me.lblVer.Location = New System.Drawing.Point(8, 160)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(336, 16)
        Me.lblVer.TabIndex = 3
        Me.lblVer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 3000
        '
        'frmCnt_Splash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(352, 188)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.lblDatos)
        Me.Controls.Add(Me.lblSistema)
        Me.Controls.Add(Me.PicSierra)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCnt_Splash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Contabilidad"
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
