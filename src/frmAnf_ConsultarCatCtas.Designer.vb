Namespace TeldeLio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnf_ConsultarCatCtas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdCuenta As System.Windows.Forms.DataGrid
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnf_ConsultarCatCtas))
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCuenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.txtCta = New System.Windows.Forms.TextBox
        Me.chkDet = New System.Windows.Forms.CheckBox
        Me.cmbMay = New System.Windows.Forms.ComboBox
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Insertar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Cuenta = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Descripcion = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Tipo = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.Naturaleza = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        Me.CentroCosto = New TeldeLio.DataGridTextBoxColumnNoActiveCell
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCuenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 52
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCuenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(536, 570)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        '
        'grdCuenta
        '
        Me.grdCuenta.CaptionForeColor = System.Drawing.Color.White
        Me.grdCuenta.DataMember = ""
        Me.grdCuenta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCuenta.Location = New System.Drawing.Point(8, 16)
        Me.grdCuenta.Name = "grdCuenta"
        Me.grdCuenta.ReadOnly = True
        Me.grdCuenta.Size = New System.Drawing.Size(520, 548)
        Me.grdCuenta.TabIndex = 0
        Me.grdCuenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCuenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cuenta, Me.Descripcion, Me.Tipo, Me.Naturaleza, Me.CentroCosto})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdCuenta"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(208, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre de la cuenta")
        '
        'txtCta
        '
        Me.txtCta.Location = New System.Drawing.Point(8, 24)
        Me.txtCta.MaxLength = 60
        Me.txtCta.Name = "txtCta"
        Me.txtCta.Size = New System.Drawing.Size(112, 20)
        Me.txtCta.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCta, "Cuenta contable.")
        '
        'chkDet
        '
        Me.chkDet.Location = New System.Drawing.Point(112, 608)
        Me.chkDet.Name = "chkDet"
        Me.chkDet.Size = New System.Drawing.Size(64, 24)
        Me.chkDet.TabIndex = 55
        Me.chkDet.Text = "Detalle"
        Me.ToolTip1.SetToolTip(Me.chkDet, "Imrpimir catálogo de cuentas detalle")
        '
        'cmbMay
        '
        Me.cmbMay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMay.Items.AddRange(New Object() {"Todo", "Balance", "Resultados"})
        Me.cmbMay.Location = New System.Drawing.Point(112, 632)
        Me.cmbMay.Name = "cmbMay"
        Me.cmbMay.Size = New System.Drawing.Size(80, 21)
        Me.cmbMay.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.cmbMay, "Tipo de cuenta")
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(550, 28)
        Me.tbaPrincipal.TabIndex = 53
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ExhibeTodo
        '
        Me.ExhibeTodo.ImageIndex = 3
        Me.ExhibeTodo.Name = "ExhibeTodo"
        Me.ExhibeTodo.ToolTipText = "Exhibe Todo"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Insertar
        '
        Me.Insertar.ImageIndex = 2
        Me.Insertar.Name = "Insertar"
        Me.Insertar.ToolTipText = "Insertar"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(320, 608)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(224, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por descripción"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtCta)
        Me.GroupBox3.Location = New System.Drawing.Point(192, 608)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(128, 48)
        Me.GroupBox3.TabIndex = 54
        Me.GroupBox3.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Cuenta Contable"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Cuenta
        '
        Me.Cuenta.Format = ""
        Me.Cuenta.FormatInfo = Nothing
        Me.Cuenta.HeaderText = "Cuenta Contable"
        Me.Cuenta.MappingName = "aCve"
        Me.Cuenta.NullText = ""
        Me.Cuenta.ReadOnly = True
        Me.Cuenta.Width = 115
        '
        'Descripcion
        '
        Me.Descripcion.Format = ""
        Me.Descripcion.FormatInfo = Nothing
        Me.Descripcion.HeaderText = "                    Descripción"
        Me.Descripcion.MappingName = "aNom"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 350
        '
        'Tipo
        '
        Me.Tipo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Tipo.Format = ""
        Me.Tipo.FormatInfo = Nothing
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.MappingName = "aTip"
        Me.Tipo.NullText = ""
        Me.Tipo.ReadOnly = True
        Me.Tipo.Width = 40
        '
        'Naturaleza
        '
        Me.Naturaleza.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Naturaleza.Format = ""
        Me.Naturaleza.FormatInfo = Nothing
        Me.Naturaleza.HeaderText = "Naturaleza"
        Me.Naturaleza.MappingName = "aNat"
        Me.Naturaleza.NullText = ""
        Me.Naturaleza.ReadOnly = True
        Me.Naturaleza.Width = 65
        '
        'CentroCosto
        '
        Me.CentroCosto.Format = ""
        Me.CentroCosto.FormatInfo = Nothing
        Me.CentroCosto.HeaderText = "     Centros de Costo"
        Me.CentroCosto.MappingName = "aVec"
        Me.CentroCosto.NullText = ""
        Me.CentroCosto.ReadOnly = True
        Me.CentroCosto.Width = 135
        '
        'frmAnf_ConsultarCatCtas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(550, 668)
        Me.Controls.Add(Me.cmbMay)
        Me.Controls.Add(Me.chkDet)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnf_ConsultarCatCtas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis Financiero - Catálogo de cuentas"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCuenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Cuenta As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CentroCosto As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Naturaleza As TeldeLio.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCta As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkDet As System.Windows.Forms.CheckBox
    Friend WithEvents cmbMay As System.Windows.Forms.ComboBox
End Class
End Namespace
