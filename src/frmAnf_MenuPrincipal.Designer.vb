Namespace TeldeLio
Partial Public Class frmAnf_MenuPrincipal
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
    Friend WithEvents Razon As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cuentas As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstRazFin As System.Windows.Forms.ListBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Razon = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.Cuentas = New System.Windows.Forms.ToolBarButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lstRazFin = New System.Windows.Forms.ListBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Razon, Me.ToolBarButton3, Me.Cuentas})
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
        'Razon
        '
        Me.Razon.Text = "Razón"
        Me.Razon.ToolTipText = "Exhibir la razón financiera seleccionada"
        Me.Razon.Name = "Razon"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton3.Name = "ToolBarButton3"
        '
        'Cuentas
        '
        Me.Cuentas.Text = "Cuentas"
        Me.Cuentas.ToolTipText = "Asignar cuentas contables a los conceptos"
        Me.Cuentas.Name = "Cuentas"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstRazFin)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Size = New System.Drawing.Size(424, 316)
        Me.GroupBox1.Text = "Razones financieras"
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.Name = "GroupBox1"
        '
        'lstRazFin
        '
        Me.lstRazFin.Items.AddRange(New Object() {"01  RAZON CIRCULANTE", "02  RAZON DE ACIDO O PAGO INMEDIATO", "03  CUENTAS POR COBRAR A VENTAS", "04  ROTACION DE CUENTAS POR COBRAR", "05  ROTACION DE INVENTARIOS", "06  CUENTAS POR COBRAR A CAPITAL DE TRABAJO", "07  INVENTARIOS A CAPITAL DE TRABAJO", "08  PASIVO TOTAL A CAPITAL CONTABLE", "09  PASIVO CIRCULANTE A CAPITAL CONTABLE", "10  PASIVO A LARGO PLAZO A CAPITAL CONTABLE", "11  CAPITAL CONTABLE A ACTIVOS TOTALES", "12  ACTIVOS TOTALES A CAPITAL CONTABLE", "13  ACTIVOS CIRCULANTES A CAPITAL CONTABLE", "14  ACTIVOS FIJOS NETOS A CAPITAL CONTABLE", "15  PASIVO A LARGO PLAZO A CAPITAL DE TRABAJO", "16  CAPITAL DE TRABAJO A CAPITAL CONTABLE", "17  ACTIVO TOTAL A PASIVO TOTAL"})
        Me.lstRazFin.Location = New System.Drawing.Point(8, 20)
        Me.lstRazFin.Size = New System.Drawing.Size(408, 284)
        Me.lstRazFin.TabIndex = 0
        Me.lstRazFin.Name = "lstRazFin"
        Me.ToolTip1.SetToolTip(Me.lstRazFin, "Doble click para exhibir la razón")
        '
        'PicLogo
        '
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabStop = False
        Me.PicLogo.Location = New System.Drawing.Point(332, 372)
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.Name = "PicLogo"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmAnf_MenuPrincipal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(440, 420)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnf_MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis Financiero - Razones Financieras"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
