Partial Public Class frmAud_Recetario
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_Recetario))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.Insertar = New System.Windows.Forms.ToolBarButton()
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ImprimirTodos = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtIns = New System.Windows.Forms.TextBox()
        Me.cmnuIns = New System.Windows.Forms.ContextMenu()
        Me.mnuIns = New System.Windows.Forms.MenuItem()
        Me.mnuBas = New System.Windows.Forms.MenuItem()
        Me.txtTip = New System.Windows.Forms.TextBox()
        Me.txtGpo = New System.Windows.Forms.TextBox()
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu()
        Me.mnuGpo = New System.Windows.Forms.MenuItem()
        Me.txtSel = New System.Windows.Forms.TextBox()
        Me.cmnuSel = New System.Windows.Forms.ContextMenu()
        Me.mnuSel = New System.Windows.Forms.MenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkReceta = New System.Windows.Forms.CheckBox()
        Me.cmbSigno = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cmbPorCto = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbTip = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picRec = New System.Windows.Forms.PictureBox()
        Me.picBas = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkExh = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.grdCdxBas = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle()
        Me.InsumoB = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.DescripcionB = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Volúmen = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.UnidadB = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.PrecioAnalisisB = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.ExtensionB = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.Insumo = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Descripcion = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Volumen = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Unidad = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.PrecioAnalisis = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Desperdicio = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Extension = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.grdIns = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Cve = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Nomb = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.UniAnalisis = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Grupo = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.CtoMp = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.CtoMo = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Ctoeq = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.CtoDir = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.MandoInt = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.UsoHer = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Indirectos = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.CostoUnitario = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        CType(Me.picRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdxBas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton5, Me.ImprimirTodos})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(982, 28)
        Me.tbaPrincipal.TabIndex = 64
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
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir receta seleccionada"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ImprimirTodos
        '
        Me.ImprimirTodos.ImageIndex = 4
        Me.ImprimirTodos.Name = "ImprimirTodos"
        Me.ImprimirTodos.ToolTipText = "Imrimir todas las recetas"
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
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(232, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 70
        Me.Label5.Text = "Insumo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Básicos que contienen este insumo")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(24, 24)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos.  Recetas que contienen este insumo")
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIns, Me.mnuBas})
        '
        'mnuIns
        '
        Me.mnuIns.Index = 0
        Me.mnuIns.Text = "&Consultar Insumos"
        '
        'mnuBas
        '
        Me.mnuBas.Index = 1
        Me.mnuBas.Text = "Consultar &Básicos"
        '
        'txtTip
        '
        Me.txtTip.ContextMenu = Me.cmnuIns
        Me.txtTip.Location = New System.Drawing.Point(8, 24)
        Me.txtTip.MaxLength = 1
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(16, 20)
        Me.txtTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTip, "Clic derecho para consultar insumos.  Recetas que contienen este insumo")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuGpo
        Me.txtGpo.Location = New System.Drawing.Point(8, 24)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmnuGpo
        '
        Me.cmnuGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGpo})
        '
        'mnuGpo
        '
        Me.mnuGpo.Index = 0
        Me.mnuGpo.Text = "&Consultar grupos"
        '
        'txtSel
        '
        Me.txtSel.ContextMenu = Me.cmnuSel
        Me.txtSel.Location = New System.Drawing.Point(40, 24)
        Me.txtSel.MaxLength = 3
        Me.txtSel.Name = "txtSel"
        Me.txtSel.Size = New System.Drawing.Size(32, 20)
        Me.txtSel.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtSel, "Clic derecho para consultar selecciones")
        '
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSel})
        '
        'mnuSel
        '
        Me.mnuSel.Index = 0
        Me.mnuSel.Text = "&Consultar selecciones"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "Gpo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Grupo")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(40, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "Sel"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Selección")
        '
        'chkReceta
        '
        Me.chkReceta.Location = New System.Drawing.Point(8, 26)
        Me.chkReceta.Name = "chkReceta"
        Me.chkReceta.Size = New System.Drawing.Size(80, 16)
        Me.chkReceta.TabIndex = 103
        Me.chkReceta.Text = "Sin costos"
        Me.ToolTip1.SetToolTip(Me.chkReceta, "Imprimir reporte sin costos")
        '
        'cmbSigno
        '
        Me.cmbSigno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSigno.ItemHeight = 13
        Me.cmbSigno.Items.AddRange(New Object() {"", ">", "<", "=", ">=", "<="})
        Me.cmbSigno.Location = New System.Drawing.Point(8, 24)
        Me.cmbSigno.Name = "cmbSigno"
        Me.cmbSigno.Size = New System.Drawing.Size(40, 21)
        Me.cmbSigno.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbSigno, "Signo de comparación")
        '
        'Label33
        '
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label33.Location = New System.Drawing.Point(8, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(80, 16)
        Me.Label33.TabIndex = 150
        Me.Label33.Text = "% Costo"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label33, "Filtrar por márgenes de costo.  ")
        '
        'cmbPorCto
        '
        Me.cmbPorCto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPorCto.ItemHeight = 13
        Me.cmbPorCto.Location = New System.Drawing.Point(48, 24)
        Me.cmbPorCto.Name = "cmbPorCto"
        Me.cmbPorCto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPorCto.Size = New System.Drawing.Size(40, 21)
        Me.cmbPorCto.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbPorCto, "Porcentaje de costo")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 107
        Me.Label14.Text = "Tipo"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label14, "Tipo de receta")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Location = New System.Drawing.Point(8, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(72, 21)
        Me.cmbTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de receta")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 151
        Me.Label1.Text = "Reporte"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Tipo de reporte")
        '
        'picRec
        '
        Me.picRec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picRec.Location = New System.Drawing.Point(808, 198)
        Me.picRec.Name = "picRec"
        Me.picRec.Size = New System.Drawing.Size(152, 128)
        Me.picRec.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRec.TabIndex = 91
        Me.picRec.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picRec, "Clic para maximizar imágen")
        '
        'picBas
        '
        Me.picBas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBas.Location = New System.Drawing.Point(808, 406)
        Me.picBas.Name = "picBas"
        Me.picBas.Size = New System.Drawing.Size(152, 128)
        Me.picBas.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBas.TabIndex = 92
        Me.picBas.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picBas, "Clic para maximizar imágen")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 16)
        Me.Label8.TabIndex = 151
        Me.Label8.Text = "E"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Exhibe receta antes de imprimir. ")
        '
        'chkExh
        '
        Me.chkExh.Location = New System.Drawing.Point(8, 26)
        Me.chkExh.Name = "chkExh"
        Me.chkExh.Size = New System.Drawing.Size(16, 16)
        Me.chkExh.TabIndex = 103
        Me.ToolTip1.SetToolTip(Me.chkExh, "Exhibe receta antes de imprimir. ")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(726, 608)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(248, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(22, 616)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 65
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.picBas)
        Me.GroupBox1.Controls.Add(Me.picRec)
        Me.GroupBox1.Controls.Add(Me.grdCdxBas)
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Controls.Add(Me.grdIns)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(968, 570)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(808, 390)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 16)
        Me.Label7.TabIndex = 94
        Me.Label7.Text = "BASICO"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(808, 182)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 16)
        Me.Label6.TabIndex = 93
        Me.Label6.Text = "RECETA"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdCdxBas
        '
        Me.grdCdxBas.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdxBas.CaptionText = " BASICO"
        Me.grdCdxBas.DataMember = ""
        Me.grdCdxBas.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdxBas.Location = New System.Drawing.Point(8, 390)
        Me.grdCdxBas.Name = "grdCdxBas"
        Me.grdCdxBas.ReadOnly = True
        Me.grdCdxBas.Size = New System.Drawing.Size(792, 174)
        Me.grdCdxBas.TabIndex = 90
        Me.grdCdxBas.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.DataGrid = Me.grdCdxBas
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.InsumoB, Me.DescripcionB, Me.Volúmen, Me.UnidadB, Me.PrecioAnalisisB, Me.ExtensionB})
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "tblCdxBasico"
        Me.DataGridTableStyle3.ReadOnly = True
        '
        'InsumoB
        '
        Me.InsumoB.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.InsumoB.Format = ""
        Me.InsumoB.FormatInfo = Nothing
        Me.InsumoB.HeaderText = "Insumo"
        Me.InsumoB.MappingName = "aIns"
        Me.InsumoB.NullText = ""
        Me.InsumoB.ReadOnly = True
        Me.InsumoB.Width = 50
        '
        'DescripcionB
        '
        Me.DescripcionB.Format = ""
        Me.DescripcionB.FormatInfo = Nothing
        Me.DescripcionB.HeaderText = "                Descripción del insumo"
        Me.DescripcionB.MappingName = "aDes"
        Me.DescripcionB.NullText = ""
        Me.DescripcionB.ReadOnly = True
        Me.DescripcionB.Width = 307
        '
        'Volúmen
        '
        Me.Volúmen.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Volúmen.Format = "##0.0000"
        Me.Volúmen.FormatInfo = Nothing
        Me.Volúmen.HeaderText = "Volúmen  ."
        Me.Volúmen.MappingName = "aVol"
        Me.Volúmen.NullText = ""
        Me.Volúmen.ReadOnly = True
        Me.Volúmen.Width = 105
        '
        'UnidadB
        '
        Me.UnidadB.Format = ""
        Me.UnidadB.FormatInfo = Nothing
        Me.UnidadB.HeaderText = " Unidad"
        Me.UnidadB.MappingName = "aUni"
        Me.UnidadB.NullText = ""
        Me.UnidadB.ReadOnly = True
        Me.UnidadB.Width = 64
        '
        'PrecioAnalisisB
        '
        Me.PrecioAnalisisB.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PrecioAnalisisB.Format = "#,##0.0000"
        Me.PrecioAnalisisB.FormatInfo = Nothing
        Me.PrecioAnalisisB.HeaderText = "Precio de Análisis  ."
        Me.PrecioAnalisisB.MappingName = "aPan"
        Me.PrecioAnalisisB.NullText = ""
        Me.PrecioAnalisisB.ReadOnly = True
        Me.PrecioAnalisisB.Width = 105
        '
        'ExtensionB
        '
        Me.ExtensionB.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExtensionB.Format = "#,##0.0000"
        Me.ExtensionB.FormatInfo = Nothing
        Me.ExtensionB.HeaderText = "Extensión  ."
        Me.ExtensionB.MappingName = "aExt"
        Me.ExtensionB.NullText = ""
        Me.ExtensionB.ReadOnly = True
        Me.ExtensionB.Width = 105
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "RECETA"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 182)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(792, 201)
        Me.grdCdx.TabIndex = 89
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Insumo, Me.Descripcion, Me.Volumen, Me.Unidad, Me.PrecioAnalisis, Me.Desperdicio, Me.Extension})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tblCdx"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'Insumo
        '
        Me.Insumo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Insumo.Format = ""
        Me.Insumo.FormatInfo = Nothing
        Me.Insumo.HeaderText = "Insumo"
        Me.Insumo.MappingName = "aIns"
        Me.Insumo.NullText = ""
        Me.Insumo.ReadOnly = True
        Me.Insumo.Width = 50
        '
        'Descripcion
        '
        Me.Descripcion.Format = ""
        Me.Descripcion.FormatInfo = Nothing
        Me.Descripcion.HeaderText = "         Descripción del insumo"
        Me.Descripcion.MappingName = "aDes"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 252
        '
        'Volumen
        '
        Me.Volumen.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Volumen.Format = "##0.0000"
        Me.Volumen.FormatInfo = Nothing
        Me.Volumen.HeaderText = "Volúmen  ."
        Me.Volumen.MappingName = "aVol"
        Me.Volumen.NullText = ""
        Me.Volumen.ReadOnly = True
        Me.Volumen.Width = 105
        '
        'Unidad
        '
        Me.Unidad.Format = ""
        Me.Unidad.FormatInfo = Nothing
        Me.Unidad.HeaderText = " Unidad"
        Me.Unidad.MappingName = "aUni"
        Me.Unidad.NullText = ""
        Me.Unidad.ReadOnly = True
        Me.Unidad.Width = 64
        '
        'PrecioAnalisis
        '
        Me.PrecioAnalisis.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PrecioAnalisis.Format = "#,##0.0000"
        Me.PrecioAnalisis.FormatInfo = Nothing
        Me.PrecioAnalisis.HeaderText = "Precio de Análisis  ."
        Me.PrecioAnalisis.MappingName = "aPan"
        Me.PrecioAnalisis.NullText = ""
        Me.PrecioAnalisis.ReadOnly = True
        Me.PrecioAnalisis.Width = 105
        '
        'Desperdicio
        '
        Me.Desperdicio.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Desperdicio.Format = "##0.0000"
        Me.Desperdicio.FormatInfo = Nothing
        Me.Desperdicio.HeaderText = "%Desp  ."
        Me.Desperdicio.MappingName = "aPde"
        Me.Desperdicio.NullText = ""
        Me.Desperdicio.ReadOnly = True
        Me.Desperdicio.Width = 55
        '
        'Extension
        '
        Me.Extension.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Extension.Format = "#,##0.0000"
        Me.Extension.FormatInfo = Nothing
        Me.Extension.HeaderText = "Extensión  ."
        Me.Extension.MappingName = "aExt"
        Me.Extension.NullText = ""
        Me.Extension.ReadOnly = True
        Me.Extension.Width = 105
        '
        'grdIns
        '
        Me.grdIns.CaptionForeColor = System.Drawing.Color.White
        Me.grdIns.CaptionText = "RECETAS"
        Me.grdIns.CaptionVisible = False
        Me.grdIns.DataMember = ""
        Me.grdIns.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdIns.Location = New System.Drawing.Point(8, 8)
        Me.grdIns.Name = "grdIns"
        Me.grdIns.ReadOnly = True
        Me.grdIns.Size = New System.Drawing.Size(952, 168)
        Me.grdIns.TabIndex = 57
        Me.grdIns.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdIns
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Nomb, Me.UniAnalisis, Me.Grupo, Me.CtoMp, Me.CtoMo, Me.Ctoeq, Me.CtoDir, Me.MandoInt, Me.UsoHer, Me.Indirectos, Me.CostoUnitario})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdIns"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Cve
        '
        Me.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Clave"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 50
        '
        'Nomb
        '
        Me.Nomb.Format = ""
        Me.Nomb.FormatInfo = Nothing
        Me.Nomb.HeaderText = "                Nombre de la receta"
        Me.Nomb.MappingName = "aDes"
        Me.Nomb.NullText = ""
        Me.Nomb.ReadOnly = True
        Me.Nomb.Width = 325
        '
        'UniAnalisis
        '
        Me.UniAnalisis.Format = ""
        Me.UniAnalisis.FormatInfo = Nothing
        Me.UniAnalisis.HeaderText = "  Unidad"
        Me.UniAnalisis.MappingName = "aUni"
        Me.UniAnalisis.NullText = ""
        Me.UniAnalisis.ReadOnly = True
        Me.UniAnalisis.Width = 60
        '
        'Grupo
        '
        Me.Grupo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Grupo.Format = ""
        Me.Grupo.FormatInfo = Nothing
        Me.Grupo.HeaderText = "Grupo"
        Me.Grupo.MappingName = "aGpo"
        Me.Grupo.NullText = ""
        Me.Grupo.ReadOnly = True
        Me.Grupo.Width = 40
        '
        'CtoMp
        '
        Me.CtoMp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CtoMp.Format = "#,##0.0000"
        Me.CtoMp.FormatInfo = Nothing
        Me.CtoMp.HeaderText = "Materia Prima  ."
        Me.CtoMp.MappingName = "aCmp"
        Me.CtoMp.NullText = ""
        Me.CtoMp.ReadOnly = True
        Me.CtoMp.Width = 105
        '
        'CtoMo
        '
        Me.CtoMo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CtoMo.Format = "#,##0.0000"
        Me.CtoMo.FormatInfo = Nothing
        Me.CtoMo.HeaderText = "Mano de Obra  ."
        Me.CtoMo.MappingName = "aCmo"
        Me.CtoMo.NullText = ""
        Me.CtoMo.ReadOnly = True
        Me.CtoMo.Width = 105
        '
        'Ctoeq
        '
        Me.Ctoeq.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ctoeq.Format = "#,##0.0000"
        Me.Ctoeq.FormatInfo = Nothing
        Me.Ctoeq.HeaderText = "Equipo  ."
        Me.Ctoeq.MappingName = "aCeq"
        Me.Ctoeq.NullText = ""
        Me.Ctoeq.ReadOnly = True
        Me.Ctoeq.Width = 105
        '
        'CtoDir
        '
        Me.CtoDir.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CtoDir.Format = "#,##0.0000"
        Me.CtoDir.FormatInfo = Nothing
        Me.CtoDir.HeaderText = "Costo Directo  ."
        Me.CtoDir.MappingName = "aCdi"
        Me.CtoDir.NullText = ""
        Me.CtoDir.ReadOnly = True
        Me.CtoDir.Width = 105
        '
        'MandoInt
        '
        Me.MandoInt.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.MandoInt.Format = "#,##0.0000"
        Me.MandoInt.FormatInfo = Nothing
        Me.MandoInt.HeaderText = "Mando Intermedio  ."
        Me.MandoInt.MappingName = "aCmi"
        Me.MandoInt.NullText = ""
        Me.MandoInt.ReadOnly = True
        Me.MandoInt.Width = 105
        '
        'UsoHer
        '
        Me.UsoHer.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.UsoHer.Format = "#,##0.0000"
        Me.UsoHer.FormatInfo = Nothing
        Me.UsoHer.HeaderText = "Uso Herramientas  ."
        Me.UsoHer.MappingName = "aCuh"
        Me.UsoHer.NullText = ""
        Me.UsoHer.ReadOnly = True
        Me.UsoHer.Width = 105
        '
        'Indirectos
        '
        Me.Indirectos.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Indirectos.Format = "#,##0.0000"
        Me.Indirectos.FormatInfo = Nothing
        Me.Indirectos.HeaderText = "Indirectos  ."
        Me.Indirectos.MappingName = "aCin"
        Me.Indirectos.NullText = ""
        Me.Indirectos.ReadOnly = True
        Me.Indirectos.Width = 105
        '
        'CostoUnitario
        '
        Me.CostoUnitario.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CostoUnitario.Format = "#,##0.0000"
        Me.CostoUnitario.FormatInfo = Nothing
        Me.CostoUnitario.HeaderText = "Costo Unitario  ."
        Me.CostoUnitario.MappingName = "aCun"
        Me.CostoUnitario.NullText = ""
        Me.CostoUnitario.ReadOnly = True
        Me.CostoUnitario.Width = 105
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtIns)
        Me.GroupBox4.Controls.Add(Me.txtTip)
        Me.GroupBox4.Location = New System.Drawing.Point(566, 608)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtGpo)
        Me.GroupBox5.Controls.Add(Me.txtSel)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Location = New System.Drawing.Point(646, 608)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbSigno)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.cmbPorCto)
        Me.GroupBox3.Location = New System.Drawing.Point(382, 608)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.cmbTip)
        Me.GroupBox6.Location = New System.Drawing.Point(478, 608)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(88, 48)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.chkReceta)
        Me.GroupBox7.Location = New System.Drawing.Point(286, 608)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Controls.Add(Me.chkExh)
        Me.GroupBox8.Location = New System.Drawing.Point(254, 608)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(32, 48)
        Me.GroupBox8.TabIndex = 67
        Me.GroupBox8.TabStop = False
        '
        'frmAud_Recetario
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(982, 668)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_Recetario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación - Analizar Recetas"
        CType(Me.picRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdxBas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
