Partial Class frmAud_ConsultarAnualIns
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

    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Clave As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FraGpoSel As System.Windows.Forms.GroupBox
    Friend WithEvents fraNombre As System.Windows.Forms.GroupBox
    Friend WithEvents txtSel As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents fraTip As System.Windows.Forms.GroupBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ClaveX As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescripcionX As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadX As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ene As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Feb As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mar As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Abr As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents May As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jun As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jul As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ago As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sep As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Oct As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nov As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dic As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tot As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraRep As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkImp As System.Windows.Forms.CheckBox
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbSigno As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtImp As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents fraCom As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grafica As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAlo As System.Windows.Forms.TextBox
    Friend WithEvents cmnuConAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents fraDias As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDias As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Calcular As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblNumReg As System.Windows.Forms.Label
    Friend WithEvents fraMes As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbMes As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Sierra As System.Windows.Forms.ToolBarButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_ConsultarAnualIns))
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
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.Sierra = New System.Windows.Forms.ToolBarButton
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
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.cmbSigno = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtImp = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtAlo = New System.Windows.Forms.TextBox
        Me.cmnuConAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbDias = New System.Windows.Forms.ComboBox
        Me.lblNumReg = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbMes = New System.Windows.Forms.ComboBox
        Me.fraNombre = New System.Windows.Forms.GroupBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.ClaveX = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.DescripcionX = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.UnidadX = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Ene = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Feb = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Mar = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Abr = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.May = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Jun = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Jul = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Ago = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Sep = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Oct = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Nov = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Dic = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.Tot = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FraGpoSel = New System.Windows.Forms.GroupBox
        Me.fraTip = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.fraRep = New System.Windows.Forms.GroupBox
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.fraCom = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.fraDias = New System.Windows.Forms.GroupBox
        Me.fraMes = New System.Windows.Forms.GroupBox
        Me.fraNombre.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FraGpoSel.SuspendLayout()
        Me.fraTip.SuspendLayout()
        Me.fraRep.SuspendLayout()
        Me.fraFec.SuspendLayout()
        Me.fraCom.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.fraDias.SuspendLayout()
        Me.fraMes.SuspendLayout()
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton5, Me.Grafica, Me.ToolBarButton6, Me.Calcular, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13, Me.ToolBarButton14, Me.ToolBarButton15, Me.Sierra})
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
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.Name = "ToolBarButton14"
        Me.ToolBarButton14.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Name = "ToolBarButton15"
        Me.ToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Sierra
        '
        Me.Sierra.ImageIndex = 6
        Me.Sierra.Name = "Sierra"
        Me.Sierra.ToolTipText = "Reporte Sierra"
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
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "I"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Exhibe compras por importe")
        '
        'chkImp
        '
        Me.chkImp.Location = New System.Drawing.Point(8, 27)
        Me.chkImp.Name = "chkImp"
        Me.chkImp.Size = New System.Drawing.Size(16, 16)
        Me.chkImp.TabIndex = 77
        Me.ToolTip1.SetToolTip(Me.chkImp, "Exhibe compras por importe")
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'cmbSigno
        '
        Me.cmbSigno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSigno.ItemHeight = 13
        Me.cmbSigno.Items.AddRange(New Object() {">", "=", ">="})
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
        Me.Label33.Text = "Compras"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label33, "Filtrar por importe anual")
        '
        'txtImp
        '
        Me.txtImp.Location = New System.Drawing.Point(48, 24)
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(40, 20)
        Me.txtImp.TabIndex = 151
        Me.txtImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImp, "Importe anual")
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
        Me.txtAlo.TabIndex = 0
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
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "Dias"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Dias de cálculo")
        '
        'cmbDias
        '
        Me.cmbDias.DisplayMember = "30"
        Me.cmbDias.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDias.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30"})
        Me.cmbDias.Location = New System.Drawing.Point(8, 24)
        Me.cmbDias.Name = "cmbDias"
        Me.cmbDias.Size = New System.Drawing.Size(40, 21)
        Me.cmbDias.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.cmbDias, "Dias de cálculo")
        '
        'lblNumReg
        '
        Me.lblNumReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumReg.Location = New System.Drawing.Point(24, 566)
        Me.lblNumReg.Name = "lblNumReg"
        Me.lblNumReg.Size = New System.Drawing.Size(40, 16)
        Me.lblNumReg.TabIndex = 81
        Me.lblNumReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblNumReg, "Número de insumos")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 81
        Me.Label10.Text = "Mes"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Máximo mes a exhiibir")
        '
        'cmbMes
        '
        Me.cmbMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMes.Items.AddRange(New Object() {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"})
        Me.cmbMes.Location = New System.Drawing.Point(8, 24)
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Size = New System.Drawing.Size(80, 21)
        Me.cmbMes.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbMes, "Máximo mes a calcular")
        '
        'fraNombre
        '
        Me.fraNombre.Controls.Add(Me.Label2)
        Me.fraNombre.Controls.Add(Me.txtNombre)
        Me.fraNombre.Location = New System.Drawing.Point(816, 558)
        Me.fraNombre.Name = "fraNombre"
        Me.fraNombre.Size = New System.Drawing.Size(136, 48)
        Me.fraNombre.TabIndex = 0
        Me.fraNombre.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(16, 614)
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
        Me.GroupBox1.Size = New System.Drawing.Size(944, 520)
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
        Me.grdCdx.Size = New System.Drawing.Size(928, 506)
        Me.grdCdx.TabIndex = 57
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveX, Me.DescripcionX, Me.UnidadX, Me.Ene, Me.Feb, Me.Mar, Me.Abr, Me.May, Me.Jun, Me.Jul, Me.Ago, Me.Sep, Me.Oct, Me.Nov, Me.Dic, Me.Tot})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'ClaveX
        '
        Me.ClaveX.Format = ""
        Me.ClaveX.FormatInfo = Nothing
        Me.ClaveX.HeaderText = " Clave"
        Me.ClaveX.MappingName = "aCve"
        Me.ClaveX.NullText = ""
        Me.ClaveX.ReadOnly = True
        Me.ClaveX.Width = 45
        '
        'DescripcionX
        '
        Me.DescripcionX.Format = ""
        Me.DescripcionX.FormatInfo = Nothing
        Me.DescripcionX.HeaderText = "                  Descripción del insumo"
        Me.DescripcionX.MappingName = "aDes"
        Me.DescripcionX.NullText = ""
        Me.DescripcionX.ReadOnly = True
        Me.DescripcionX.Width = 250
        '
        'UnidadX
        '
        Me.UnidadX.Format = ""
        Me.UnidadX.FormatInfo = Nothing
        Me.UnidadX.HeaderText = " Unidad"
        Me.UnidadX.MappingName = "aUco"
        Me.UnidadX.NullText = ""
        Me.UnidadX.ReadOnly = True
        Me.UnidadX.Width = 65
        '
        'Ene
        '
        Me.Ene.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ene.Format = "###"
        Me.Ene.FormatInfo = Nothing
        Me.Ene.HeaderText = " Ene  ."
        Me.Ene.MappingName = "Ene"
        Me.Ene.NullText = ""
        Me.Ene.ReadOnly = True
        Me.Ene.Width = 60
        '
        'Feb
        '
        Me.Feb.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Feb.Format = "###"
        Me.Feb.FormatInfo = Nothing
        Me.Feb.HeaderText = "Feb  ."
        Me.Feb.MappingName = "Feb"
        Me.Feb.NullText = ""
        Me.Feb.ReadOnly = True
        Me.Feb.Width = 60
        '
        'Mar
        '
        Me.Mar.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Mar.Format = "###"
        Me.Mar.FormatInfo = Nothing
        Me.Mar.HeaderText = "Mar  ."
        Me.Mar.MappingName = "Mar"
        Me.Mar.NullText = ""
        Me.Mar.ReadOnly = True
        Me.Mar.Width = 60
        '
        'Abr
        '
        Me.Abr.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Abr.Format = "###"
        Me.Abr.FormatInfo = Nothing
        Me.Abr.HeaderText = "Abr  ."
        Me.Abr.MappingName = "Abr"
        Me.Abr.NullText = ""
        Me.Abr.ReadOnly = True
        Me.Abr.Width = 60
        '
        'May
        '
        Me.May.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.May.Format = "###"
        Me.May.FormatInfo = Nothing
        Me.May.HeaderText = "May  ."
        Me.May.MappingName = "May"
        Me.May.NullText = ""
        Me.May.ReadOnly = True
        Me.May.Width = 60
        '
        'Jun
        '
        Me.Jun.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Jun.Format = "###"
        Me.Jun.FormatInfo = Nothing
        Me.Jun.HeaderText = "Jun  ."
        Me.Jun.MappingName = "Jun"
        Me.Jun.NullText = ""
        Me.Jun.ReadOnly = True
        Me.Jun.Width = 60
        '
        'Jul
        '
        Me.Jul.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Jul.Format = "###"
        Me.Jul.FormatInfo = Nothing
        Me.Jul.HeaderText = "Jul  ."
        Me.Jul.MappingName = "Jul"
        Me.Jul.NullText = ""
        Me.Jul.ReadOnly = True
        Me.Jul.Width = 60
        '
        'Ago
        '
        Me.Ago.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ago.Format = "###"
        Me.Ago.FormatInfo = Nothing
        Me.Ago.HeaderText = "Ago  ."
        Me.Ago.MappingName = "Ago"
        Me.Ago.NullText = ""
        Me.Ago.ReadOnly = True
        Me.Ago.Width = 60
        '
        'Sep
        '
        Me.Sep.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Sep.Format = "###"
        Me.Sep.FormatInfo = Nothing
        Me.Sep.HeaderText = "Sep  ."
        Me.Sep.MappingName = "Sep"
        Me.Sep.NullText = ""
        Me.Sep.ReadOnly = True
        Me.Sep.Width = 60
        '
        'Oct
        '
        Me.Oct.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Oct.Format = "###"
        Me.Oct.FormatInfo = Nothing
        Me.Oct.HeaderText = "Oct  ."
        Me.Oct.MappingName = "Oct"
        Me.Oct.NullText = ""
        Me.Oct.ReadOnly = True
        Me.Oct.Width = 60
        '
        'Nov
        '
        Me.Nov.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Nov.Format = "###"
        Me.Nov.FormatInfo = Nothing
        Me.Nov.HeaderText = "Nov  ."
        Me.Nov.MappingName = "Nov"
        Me.Nov.NullText = ""
        Me.Nov.ReadOnly = True
        Me.Nov.Width = 60
        '
        'Dic
        '
        Me.Dic.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Dic.Format = "###"
        Me.Dic.FormatInfo = Nothing
        Me.Dic.HeaderText = "Dic  ."
        Me.Dic.MappingName = "Dic"
        Me.Dic.NullText = ""
        Me.Dic.ReadOnly = True
        Me.Dic.Width = 60
        '
        'Tot
        '
        Me.Tot.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Tot.Format = "###"
        Me.Tot.FormatInfo = Nothing
        Me.Tot.HeaderText = "Tot  ."
        Me.Tot.MappingName = "aTot"
        Me.Tot.NullText = ""
        Me.Tot.ReadOnly = True
        Me.Tot.Width = 70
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
        Me.FraGpoSel.Location = New System.Drawing.Point(520, 558)
        Me.FraGpoSel.Name = "FraGpoSel"
        Me.FraGpoSel.Size = New System.Drawing.Size(104, 48)
        Me.FraGpoSel.TabIndex = 2
        Me.FraGpoSel.TabStop = False
        '
        'fraTip
        '
        Me.fraTip.Controls.Add(Me.cmbTip)
        Me.fraTip.Controls.Add(Me.Label6)
        Me.fraTip.Location = New System.Drawing.Point(224, 558)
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
        Me.fraRep.Location = New System.Drawing.Point(432, 558)
        Me.fraRep.Name = "fraRep"
        Me.fraRep.Size = New System.Drawing.Size(32, 48)
        Me.fraRep.TabIndex = 4
        Me.fraRep.TabStop = False
        '
        'fraFec
        '
        Me.fraFec.Controls.Add(Me.Label11)
        Me.fraFec.Controls.Add(Me.dtpFechaIni)
        Me.fraFec.Controls.Add(Me.dtpFechaFin)
        Me.fraFec.Controls.Add(Me.Label12)
        Me.fraFec.Location = New System.Drawing.Point(624, 558)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(192, 48)
        Me.fraFec.TabIndex = 78
        Me.fraFec.TabStop = False
        Me.fraFec.Visible = False
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "De fecha"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(96, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "A fecha"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fraCom
        '
        Me.fraCom.Controls.Add(Me.txtImp)
        Me.fraCom.Controls.Add(Me.cmbSigno)
        Me.fraCom.Controls.Add(Me.Label33)
        Me.fraCom.Location = New System.Drawing.Point(336, 558)
        Me.fraCom.Name = "fraCom"
        Me.fraCom.Size = New System.Drawing.Size(96, 48)
        Me.fraCom.TabIndex = 2
        Me.fraCom.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtAlo)
        Me.GroupBox2.Location = New System.Drawing.Point(464, 558)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(56, 48)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'fraDias
        '
        Me.fraDias.Controls.Add(Me.cmbDias)
        Me.fraDias.Controls.Add(Me.Label4)
        Me.fraDias.Location = New System.Drawing.Point(168, 558)
        Me.fraDias.Name = "fraDias"
        Me.fraDias.Size = New System.Drawing.Size(56, 48)
        Me.fraDias.TabIndex = 80
        Me.fraDias.TabStop = False
        Me.fraDias.Visible = False
        '
        'fraMes
        '
        Me.fraMes.Controls.Add(Me.Label10)
        Me.fraMes.Controls.Add(Me.cmbMes)
        Me.fraMes.Location = New System.Drawing.Point(72, 558)
        Me.fraMes.Name = "fraMes"
        Me.fraMes.Size = New System.Drawing.Size(96, 48)
        Me.fraMes.TabIndex = 147
        Me.fraMes.TabStop = False
        Me.fraMes.Visible = False
        '
        'frmAud_ConsultarAnualIns
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(958, 668)
        Me.Controls.Add(Me.fraMes)
        Me.Controls.Add(Me.lblNumReg)
        Me.Controls.Add(Me.fraDias)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.fraCom)
        Me.Controls.Add(Me.fraFec)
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
        Me.Name = "frmAud_ConsultarAnualIns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación - Consultar Compras Anuales por Insumo"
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
        Me.fraFec.ResumeLayout(False)
        Me.fraCom.ResumeLayout(False)
        Me.fraCom.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.fraDias.ResumeLayout(False)
        Me.fraMes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
