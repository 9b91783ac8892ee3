Partial Class frmAud_ConsultarPlus

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents grdPlu As System.Windows.Forms.DataGrid
    Friend WithEvents Plu As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreCorto As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_ConsultarPlus))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.Insertar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdPlu = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Plu = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Nombre = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.NombreCorto = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.Insertar, Me.ToolBarButton2, Me.Imprimir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(366, 28)
        Me.tbaPrincipal.TabIndex = 54
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 16)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(192, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre del plu")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdPlu)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 570)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = False
        '
        'grdPlu
        '
        Me.grdPlu.CaptionForeColor = System.Drawing.Color.White
        Me.grdPlu.DataMember = ""
        Me.grdPlu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPlu.Location = New System.Drawing.Point(8, 16)
        Me.grdPlu.Name = "grdPlu"
        Me.grdPlu.ReadOnly = True
        Me.grdPlu.Size = New System.Drawing.Size(336, 548)
        Me.grdPlu.TabIndex = 1
        Me.grdPlu.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdPlu
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Plu, Me.Nombre, Me.NombreCorto})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblGrid"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Plu
        '
        Me.Plu.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Plu.Format = ""
        Me.Plu.FormatInfo = Nothing
        Me.Plu.HeaderText = "Plu"
        Me.Plu.MappingName = "aPlu"
        Me.Plu.NullText = ""
        Me.Plu.ReadOnly = True
        Me.Plu.Width = 50
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "            Nombre completo"
        Me.Nombre.MappingName = "aNol"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 160
        '
        'NombreCorto
        '
        Me.NombreCorto.Format = ""
        Me.NombreCorto.FormatInfo = Nothing
        Me.NombreCorto.HeaderText = "   N corto"
        Me.NombreCorto.MappingName = "aNoc"
        Me.NombreCorto.NullText = ""
        Me.NombreCorto.ReadOnly = True
        Me.NombreCorto.Width = 70
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 53
        Me.PicLogo.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(152, 608)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(208, 48)
        Me.GroupBox2.TabIndex = 55
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Búsqueda por aproximación"
        '
        'frmAud_ConsultarPlus
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(366, 668)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_ConsultarPlus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación - Consultar Plus"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
