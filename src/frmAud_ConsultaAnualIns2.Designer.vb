Partial Public Class frmAud_ConsultaAnualIns2
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_ConsultaAnualIns2))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Insertar = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Grafica = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.Calcular = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSel = New System.Windows.Forms.TextBox
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuConSel = New System.Windows.Forms.MenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkImp = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtAlo = New System.Windows.Forms.TextBox
        Me.cmnuConAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.chkZero = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbMov = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAld = New System.Windows.Forms.TextBox
        Me.cmnuConAld = New System.Windows.Forms.ContextMenu
        Me.mnuConAld = New System.Windows.Forms.MenuItem
        Me.lblNum = New System.Windows.Forms.Label
        Me.txtNum = New System.Windows.Forms.TextBox
        Me.cmnuConNum = New System.Windows.Forms.ContextMenu
        Me.mnuConCat = New System.Windows.Forms.MenuItem
        Me.chkMovAnu = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblEntradas = New System.Windows.Forms.Label
        Me.lblTip = New System.Windows.Forms.Label
        Me.fraNombre = New System.Windows.Forms.GroupBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cve = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Des = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Uni = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Inicial = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Enero = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Febrero = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Marzo = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Abril = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Mayo = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Junio = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Julio = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Agosto = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Septiembre = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Octubre = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Noviembre = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Diciembre = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Anual = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FraGpoSel = New System.Windows.Forms.GroupBox
        Me.fraTip = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.fraRep = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.fraZero = New System.Windows.Forms.GroupBox
        Me.fraMov = New System.Windows.Forms.GroupBox
        Me.fraAld = New System.Windows.Forms.GroupBox
        Me.fraNum = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdCdx3 = New System.Windows.Forms.DataGrid
        Me.grdAlm = New System.Windows.Forms.DataGrid
        Me.grdGpo = New System.Windows.Forms.DataGrid
        Me.fraNombre.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FraGpoSel.SuspendLayout()
        Me.fraTip.SuspendLayout()
        Me.fraRep.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.fraZero.SuspendLayout()
        Me.fraMov.SuspendLayout()
        Me.fraAld.SuspendLayout()
        Me.fraNum.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdCdx3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAlm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton5, Me.Grafica, Me.ToolBarButton6, Me.Calcular})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(958, 28)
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
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grafica
        '
        Me.Grafica.ImageIndex = 4
        Me.Grafica.Name = "Grafica"
        Me.Grafica.ToolTipText = "Gráfica de barras"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Calcular
        '
        Me.Calcular.ImageIndex = 5
        Me.Calcular.Name = "Calcular"
        Me.Calcular.ToolTipText = "Calcular"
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
        Me.imlToolBar.Images.SetKeyName(6, "sierra.ico")
        Me.imlToolBar.Images.SetKeyName(7, "Sierra4.png")
        Me.imlToolBar.Images.SetKeyName(8, "j0315542.jpg")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(120, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Busqueda por aproximación")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuConGpo
        Me.txtGpo.Location = New System.Drawing.Point(8, 24)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmnuConGpo
        '
        Me.cmnuConGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGpo})
        '
        'cmnuGpo
        '
        Me.cmnuGpo.Index = 0
        Me.cmnuGpo.Text = "&Consultar grupos"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 76
        Me.Label1.Text = "Gpo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Grupo")
        '
        'txtSel
        '
        Me.txtSel.ContextMenu = Me.cmnuSel
        Me.txtSel.Location = New System.Drawing.Point(56, 24)
        Me.txtSel.MaxLength = 3
        Me.txtSel.Name = "txtSel"
        Me.txtSel.Size = New System.Drawing.Size(32, 20)
        Me.txtSel.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtSel, "Clic derecho para consultar selecciones")
        '
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConSel})
        '
        'mnuConSel
        '
        Me.mnuConSel.Index = 0
        Me.mnuConSel.Text = "&Consultar selecciones"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(56, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 16)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "Sel"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Selección")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Location = New System.Drawing.Point(8, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(96, 21)
        Me.cmbTip.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de insumo")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nombre"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Búsqueda por aproximación")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(958, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Reporte"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Tipo de reporte")
        '
        'chkImp
        '
        Me.chkImp.Location = New System.Drawing.Point(8, 27)
        Me.chkImp.Name = "chkImp"
        Me.chkImp.Size = New System.Drawing.Size(64, 16)
        Me.chkImp.TabIndex = 77
        Me.chkImp.Text = "Importe"
        Me.ToolTip1.SetToolTip(Me.chkImp, "Exhibir en importe")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 16)
        Me.Label7.TabIndex = 69
        Me.Label7.Text = "Alm"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label7, "Almacen ")
        '
        'txtAlo
        '
        Me.txtAlo.ContextMenu = Me.cmnuConAlm
        Me.txtAlo.Location = New System.Drawing.Point(8, 24)
        Me.txtAlo.MaxLength = 3
        Me.txtAlo.Name = "txtAlo"
        Me.txtAlo.Size = New System.Drawing.Size(32, 20)
        Me.txtAlo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtAlo, "Clic derecho para consultar almacenes")
        '
        'cmnuConAlm
        '
        Me.cmnuConAlm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlm})
        '
        'mnuConAlm
        '
        Me.mnuConAlm.Index = 0
        Me.mnuConAlm.Text = "&Consultar almacenes"
        '
        'chkZero
        '
        Me.chkZero.Location = New System.Drawing.Point(8, 26)
        Me.chkZero.Name = "chkZero"
        Me.chkZero.Size = New System.Drawing.Size(16, 16)
        Me.chkZero.TabIndex = 153
        Me.ToolTip1.SetToolTip(Me.chkZero, "No imprimir insumos sin movimiento")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 152
        Me.Label10.Text = "Z"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "No exhibir insumos sin movimiento")
        '
        'cmbMov
        '
        Me.cmbMov.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMov.Items.AddRange(New Object() {"Compra", "Entrada", "Nota crédito", "Factura", "Salida", "Devolución", "Traspaso S", "Traspaso E", "Venta", "Ana Rend S", "Ana Rend E", "Nota venta", "Prog prod S", "Prog prod E", "Todos"})
        Me.cmbMov.Location = New System.Drawing.Point(8, 24)
        Me.cmbMov.Name = "cmbMov"
        Me.cmbMov.Size = New System.Drawing.Size(96, 21)
        Me.cmbMov.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbMov, "Tipo de documento")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "Ald"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Almacen ")
        '
        'txtAld
        '
        Me.txtAld.ContextMenu = Me.cmnuConAld
        Me.txtAld.Location = New System.Drawing.Point(8, 24)
        Me.txtAld.MaxLength = 3
        Me.txtAld.Name = "txtAld"
        Me.txtAld.Size = New System.Drawing.Size(32, 20)
        Me.txtAld.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtAld, "Clic derecho para consultar almacenes")
        '
        'cmnuConAld
        '
        Me.cmnuConAld.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAld})
        '
        'mnuConAld
        '
        Me.mnuConAld.Index = 0
        Me.mnuConAld.Text = "&Consultar almacenes"
        '
        'lblNum
        '
        Me.lblNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNum.Location = New System.Drawing.Point(8, 8)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(40, 16)
        Me.lblNum.TabIndex = 69
        Me.lblNum.Text = "Num"
        Me.lblNum.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNum, "Número")
        '
        'txtNum
        '
        Me.txtNum.ContextMenu = Me.cmnuConNum
        Me.txtNum.Location = New System.Drawing.Point(8, 24)
        Me.txtNum.MaxLength = 5
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(40, 20)
        Me.txtNum.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNum, "Clic derecho para consultar ")
        '
        'cmnuConNum
        '
        Me.cmnuConNum.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCat})
        '
        'mnuConCat
        '
        Me.mnuConCat.Index = 0
        Me.mnuConCat.Text = "&Consultar catálogo"
        '
        'chkMovAnu
        '
        Me.chkMovAnu.Location = New System.Drawing.Point(8, 26)
        Me.chkMovAnu.Name = "chkMovAnu"
        Me.chkMovAnu.Size = New System.Drawing.Size(16, 16)
        Me.chkMovAnu.TabIndex = 153
        Me.ToolTip1.SetToolTip(Me.chkMovAnu, "Reporte de movimiento anual")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 16)
        Me.Label8.TabIndex = 152
        Me.Label8.Text = "M"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Reporte de movimiento anual")
        '
        'lblEntradas
        '
        Me.lblEntradas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEntradas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntradas.ForeColor = System.Drawing.Color.Blue
        Me.lblEntradas.Location = New System.Drawing.Point(112, 606)
        Me.lblEntradas.Name = "lblEntradas"
        Me.lblEntradas.Size = New System.Drawing.Size(64, 16)
        Me.lblEntradas.TabIndex = 91
        Me.lblEntradas.Text = "Entradas"
        Me.lblEntradas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblEntradas, "Entradas en unidades")
        Me.lblEntradas.Visible = False
        '
        'lblTip
        '
        Me.lblTip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTip.Location = New System.Drawing.Point(8, 8)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(96, 16)
        Me.lblTip.TabIndex = 68
        Me.lblTip.Text = "Documento"
        Me.lblTip.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblTip, "Tipo de documento")
        '
        'fraNombre
        '
        Me.fraNombre.Controls.Add(Me.Label2)
        Me.fraNombre.Controls.Add(Me.txtNombre)
        Me.fraNombre.Location = New System.Drawing.Point(816, 598)
        Me.fraNombre.Name = "fraNombre"
        Me.fraNombre.Size = New System.Drawing.Size(136, 48)
        Me.fraNombre.TabIndex = 0
        Me.fraNombre.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 614)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 65
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(944, 560)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 8)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(928, 546)
        Me.grdCdx.TabIndex = 57
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Des, Me.Uni, Me.Inicial, Me.Enero, Me.Febrero, Me.Marzo, Me.Abril, Me.Mayo, Me.Junio, Me.Julio, Me.Agosto, Me.Septiembre, Me.Octubre, Me.Noviembre, Me.Diciembre, Me.Anual})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Cve
        '
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = " Clave"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 45
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "                  Descripción del insumo"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 250
        '
        'Uni
        '
        Me.Uni.Format = ""
        Me.Uni.FormatInfo = Nothing
        Me.Uni.HeaderText = " Unidad"
        Me.Uni.MappingName = "aUco"
        Me.Uni.NullText = ""
        Me.Uni.ReadOnly = True
        Me.Uni.Width = 65
        '
        'Inicial
        '
        Me.Inicial.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Inicial.Format = "#,###"
        Me.Inicial.FormatInfo = Nothing
        Me.Inicial.HeaderText = "Inicial  ."
        Me.Inicial.MappingName = "Ini"
        Me.Inicial.NullText = ""
        Me.Inicial.ReadOnly = True
        Me.Inicial.Width = 60
        '
        'Enero
        '
        Me.Enero.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Enero.Format = "#,###"
        Me.Enero.FormatInfo = Nothing
        Me.Enero.HeaderText = "Ene  ."
        Me.Enero.MappingName = "Ene"
        Me.Enero.NullText = ""
        Me.Enero.ReadOnly = True
        Me.Enero.Width = 60
        '
        'Febrero
        '
        Me.Febrero.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Febrero.Format = "#,###"
        Me.Febrero.FormatInfo = Nothing
        Me.Febrero.HeaderText = "Feb  ."
        Me.Febrero.MappingName = "Feb"
        Me.Febrero.NullText = ""
        Me.Febrero.ReadOnly = True
        Me.Febrero.Width = 60
        '
        'Marzo
        '
        Me.Marzo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Marzo.Format = "#,###"
        Me.Marzo.FormatInfo = Nothing
        Me.Marzo.HeaderText = "Mar  ."
        Me.Marzo.MappingName = "Mar"
        Me.Marzo.NullText = ""
        Me.Marzo.ReadOnly = True
        Me.Marzo.Width = 60
        '
        'Abril
        '
        Me.Abril.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Abril.Format = "#,###"
        Me.Abril.FormatInfo = Nothing
        Me.Abril.HeaderText = "Abr  ."
        Me.Abril.MappingName = "Abr"
        Me.Abril.NullText = ""
        Me.Abril.ReadOnly = True
        Me.Abril.Width = 60
        '
        'Mayo
        '
        Me.Mayo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Mayo.Format = "#,###"
        Me.Mayo.FormatInfo = Nothing
        Me.Mayo.HeaderText = "May  ."
        Me.Mayo.MappingName = "May"
        Me.Mayo.NullText = ""
        Me.Mayo.ReadOnly = True
        Me.Mayo.Width = 60
        '
        'Junio
        '
        Me.Junio.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Junio.Format = "#,###"
        Me.Junio.FormatInfo = Nothing
        Me.Junio.HeaderText = "Jun  ."
        Me.Junio.MappingName = "Jun"
        Me.Junio.NullText = ""
        Me.Junio.ReadOnly = True
        Me.Junio.Width = 60
        '
        'Julio
        '
        Me.Julio.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Julio.Format = "#,###"
        Me.Julio.FormatInfo = Nothing
        Me.Julio.HeaderText = "Jul  ."
        Me.Julio.MappingName = "Jul"
        Me.Julio.NullText = ""
        Me.Julio.ReadOnly = True
        Me.Julio.Width = 60
        '
        'Agosto
        '
        Me.Agosto.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Agosto.Format = "#,###"
        Me.Agosto.FormatInfo = Nothing
        Me.Agosto.HeaderText = "Ago  ."
        Me.Agosto.MappingName = "Ago"
        Me.Agosto.NullText = ""
        Me.Agosto.ReadOnly = True
        Me.Agosto.Width = 60
        '
        'Septiembre
        '
        Me.Septiembre.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Septiembre.Format = "#,###"
        Me.Septiembre.FormatInfo = Nothing
        Me.Septiembre.HeaderText = "Sep  ."
        Me.Septiembre.MappingName = "Sep"
        Me.Septiembre.NullText = ""
        Me.Septiembre.ReadOnly = True
        Me.Septiembre.Width = 60
        '
        'Octubre
        '
        Me.Octubre.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Octubre.Format = "#,###"
        Me.Octubre.FormatInfo = Nothing
        Me.Octubre.HeaderText = "Oct  ."
        Me.Octubre.MappingName = "Oct"
        Me.Octubre.NullText = ""
        Me.Octubre.ReadOnly = True
        Me.Octubre.Width = 60
        '
        'Noviembre
        '
        Me.Noviembre.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Noviembre.Format = "#,###"
        Me.Noviembre.FormatInfo = Nothing
        Me.Noviembre.HeaderText = "Nov  ."
        Me.Noviembre.MappingName = "Nov"
        Me.Noviembre.NullText = ""
        Me.Noviembre.ReadOnly = True
        Me.Noviembre.Width = 60
        '
        'Diciembre
        '
        Me.Diciembre.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Diciembre.Format = "#,###"
        Me.Diciembre.FormatInfo = Nothing
        Me.Diciembre.HeaderText = "Dic  ."
        Me.Diciembre.MappingName = "Dic"
        Me.Diciembre.NullText = ""
        Me.Diciembre.ReadOnly = True
        Me.Diciembre.Width = 60
        '
        'Anual
        '
        Me.Anual.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Anual.Format = "#,###"
        Me.Anual.FormatInfo = Nothing
        Me.Anual.HeaderText = "Anual  ."
        Me.Anual.MappingName = "aTot"
        Me.Anual.NullText = ""
        Me.Anual.ReadOnly = True
        Me.Anual.Width = 75
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'FraGpoSel
        '
        Me.FraGpoSel.Controls.Add(Me.txtGpo)
        Me.FraGpoSel.Controls.Add(Me.Label1)
        Me.FraGpoSel.Controls.Add(Me.txtSel)
        Me.FraGpoSel.Controls.Add(Me.Label5)
        Me.FraGpoSel.Location = New System.Drawing.Point(712, 598)
        Me.FraGpoSel.Name = "FraGpoSel"
        Me.FraGpoSel.Size = New System.Drawing.Size(104, 48)
        Me.FraGpoSel.TabIndex = 1
        Me.FraGpoSel.TabStop = False
        '
        'fraTip
        '
        Me.fraTip.Controls.Add(Me.cmbTip)
        Me.fraTip.Controls.Add(Me.Label6)
        Me.fraTip.Location = New System.Drawing.Point(600, 598)
        Me.fraTip.Name = "fraTip"
        Me.fraTip.Size = New System.Drawing.Size(112, 48)
        Me.fraTip.TabIndex = 3
        Me.fraTip.TabStop = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 68
        Me.Label6.Text = "Tipo"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraRep
        '
        Me.fraRep.Controls.Add(Me.chkImp)
        Me.fraRep.Controls.Add(Me.Label3)
        Me.fraRep.Location = New System.Drawing.Point(520, 598)
        Me.fraRep.Name = "fraRep"
        Me.fraRep.Size = New System.Drawing.Size(80, 48)
        Me.fraRep.TabIndex = 4
        Me.fraRep.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtAlo)
        Me.GroupBox2.Location = New System.Drawing.Point(424, 598)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(48, 48)
        Me.GroupBox2.TabIndex = 79
        Me.GroupBox2.TabStop = False
        '
        'fraZero
        '
        Me.fraZero.Controls.Add(Me.chkZero)
        Me.fraZero.Controls.Add(Me.Label10)
        Me.fraZero.Location = New System.Drawing.Point(392, 598)
        Me.fraZero.Name = "fraZero"
        Me.fraZero.Size = New System.Drawing.Size(32, 48)
        Me.fraZero.TabIndex = 83
        Me.fraZero.TabStop = False
        Me.fraZero.Visible = False
        '
        'fraMov
        '
        Me.fraMov.Controls.Add(Me.lblTip)
        Me.fraMov.Controls.Add(Me.cmbMov)
        Me.fraMov.Location = New System.Drawing.Point(280, 598)
        Me.fraMov.Name = "fraMov"
        Me.fraMov.Size = New System.Drawing.Size(112, 48)
        Me.fraMov.TabIndex = 84
        Me.fraMov.TabStop = False
        Me.fraMov.Visible = False
        '
        'fraAld
        '
        Me.fraAld.Controls.Add(Me.Label4)
        Me.fraAld.Controls.Add(Me.txtAld)
        Me.fraAld.Location = New System.Drawing.Point(472, 598)
        Me.fraAld.Name = "fraAld"
        Me.fraAld.Size = New System.Drawing.Size(48, 48)
        Me.fraAld.TabIndex = 88
        Me.fraAld.TabStop = False
        Me.fraAld.Visible = False
        '
        'fraNum
        '
        Me.fraNum.Controls.Add(Me.lblNum)
        Me.fraNum.Controls.Add(Me.txtNum)
        Me.fraNum.Location = New System.Drawing.Point(216, 598)
        Me.fraNum.Name = "fraNum"
        Me.fraNum.Size = New System.Drawing.Size(64, 48)
        Me.fraNum.TabIndex = 89
        Me.fraNum.TabStop = False
        Me.fraNum.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkMovAnu)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Location = New System.Drawing.Point(184, 598)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(32, 48)
        Me.GroupBox3.TabIndex = 90
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Visible = False
        '
        'grdCdx3
        '
        Me.grdCdx3.DataMember = ""
        Me.grdCdx3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx3.Location = New System.Drawing.Point(112, 625)
        Me.grdCdx3.Name = "grdCdx3"
        Me.grdCdx3.Size = New System.Drawing.Size(10, 19)
        Me.grdCdx3.TabIndex = 92
        Me.grdCdx3.Visible = False
        '
        'grdAlm
        '
        Me.grdAlm.DataMember = ""
        Me.grdAlm.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdAlm.Location = New System.Drawing.Point(128, 625)
        Me.grdAlm.Name = "grdAlm"
        Me.grdAlm.Size = New System.Drawing.Size(12, 19)
        Me.grdAlm.TabIndex = 93
        Me.grdAlm.Visible = False
        '
        'grdGpo
        '
        Me.grdGpo.DataMember = ""
        Me.grdGpo.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdGpo.Location = New System.Drawing.Point(146, 623)
        Me.grdGpo.Name = "grdGpo"
        Me.grdGpo.Size = New System.Drawing.Size(12, 19)
        Me.grdGpo.TabIndex = 94
        Me.grdGpo.Visible = False
        '
        'frmAud_ConsultaAnualIns2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(958, 668)
        Me.Controls.Add(Me.grdGpo)
        Me.Controls.Add(Me.grdAlm)
        Me.Controls.Add(Me.grdCdx3)
        Me.Controls.Add(Me.lblEntradas)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.fraNum)
        Me.Controls.Add(Me.fraAld)
        Me.Controls.Add(Me.fraMov)
        Me.Controls.Add(Me.fraZero)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.fraRep)
        Me.Controls.Add(Me.fraTip)
        Me.Controls.Add(Me.FraGpoSel)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.fraNombre)
        Me.Controls.Add(Me.PBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_ConsultaAnualIns2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación - Consultar Consulta Anual por Insumo"
        Me.fraNombre.ResumeLayout(False)
        Me.fraNombre.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FraGpoSel.ResumeLayout(False)
        Me.FraGpoSel.PerformLayout()
        Me.fraTip.ResumeLayout(False)
        Me.fraRep.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.fraZero.ResumeLayout(False)
        Me.fraMov.ResumeLayout(False)
        Me.fraAld.ResumeLayout(False)
        Me.fraAld.PerformLayout()
        Me.fraNum.ResumeLayout(False)
        Me.fraNum.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdCdx3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAlm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
