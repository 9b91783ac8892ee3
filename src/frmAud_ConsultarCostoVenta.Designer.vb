Partial Public Class frmAud_ConsultarCostoVenta
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ClaveX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescripcionX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ene As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Feb As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mar As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Abr As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents May As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jun As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jul As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ago As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sep As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Oct As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nov As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dic As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tot As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grafica As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Des As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Enero As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Febrero As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Marzo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Abril As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mayo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Junio As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Julio As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Agosto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Septiembre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Octubre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Noviembre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Diciembre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkCtoVta As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmnuConAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents Anual As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuConAld As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAld As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConNum As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCat As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVta As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblEntradas As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdCdx3 As System.Windows.Forms.DataGrid
    Friend WithEvents Sierra As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdGpo As System.Windows.Forms.DataGrid
    Friend WithEvents Calcular As System.Windows.Forms.ToolBarButton
    Friend WithEvents fraMov As System.Windows.Forms.GroupBox
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents cmbMes As System.Windows.Forms.ComboBox
    Friend WithEvents chkRepAnu As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkRes As System.Windows.Forms.CheckBox
    Friend WithEvents Label As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents AsignarCv As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdAlm As System.Windows.Forms.DataGrid

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_ConsultarCostoVenta))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Grafica = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.Calcular = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.AsignarCv = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.chkCtoVta = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkVta = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblEntradas = New System.Windows.Forms.Label
        Me.lblTip = New System.Windows.Forms.Label
        Me.cmbMes = New System.Windows.Forms.ComboBox
        Me.chkRepAnu = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkRes = New System.Windows.Forms.CheckBox
        Me.Label = New System.Windows.Forms.Label
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuConSel = New System.Windows.Forms.MenuItem
        Me.cmnuConAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.cmnuConAld = New System.Windows.Forms.ContextMenu
        Me.mnuConAld = New System.Windows.Forms.MenuItem
        Me.cmnuConNum = New System.Windows.Forms.ContextMenu
        Me.mnuConCat = New System.Windows.Forms.MenuItem
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Des = New DataGridTextBoxColumnNoActiveCell
        Me.Enero = New DataGridTextBoxColumnNoActiveCell
        Me.Febrero = New DataGridTextBoxColumnNoActiveCell
        Me.Marzo = New DataGridTextBoxColumnNoActiveCell
        Me.Abril = New DataGridTextBoxColumnNoActiveCell
        Me.Mayo = New DataGridTextBoxColumnNoActiveCell
        Me.Junio = New DataGridTextBoxColumnNoActiveCell
        Me.Julio = New DataGridTextBoxColumnNoActiveCell
        Me.Agosto = New DataGridTextBoxColumnNoActiveCell
        Me.Septiembre = New DataGridTextBoxColumnNoActiveCell
        Me.Octubre = New DataGridTextBoxColumnNoActiveCell
        Me.Noviembre = New DataGridTextBoxColumnNoActiveCell
        Me.Diciembre = New DataGridTextBoxColumnNoActiveCell
        Me.Anual = New DataGridTextBoxColumnNoActiveCell
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdCdx3 = New System.Windows.Forms.DataGrid
        Me.grdAlm = New System.Windows.Forms.DataGrid
        Me.grdGpo = New System.Windows.Forms.DataGrid
        Me.fraMov = New System.Windows.Forms.GroupBox
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdCdx3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAlm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMov.SuspendLayout()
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
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Imprimir, Me.ToolBarButton5, Me.Grafica, Me.ToolBarButton6, Me.Calcular, Me.ToolBarButton2, Me.AsignarCv})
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
        Me.Calcular.ToolTipText = "Calcular Costo de Venta"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AsignarCv
        '
        Me.AsignarCv.ImageIndex = 8
        Me.AsignarCv.Name = "AsignarCv"
        Me.AsignarCv.ToolTipText = "Asignar Gpo y Alm para Costo de Venta"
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
        'chkCtoVta
        '
        Me.chkCtoVta.Location = New System.Drawing.Point(30, 26)
        Me.chkCtoVta.Name = "chkCtoVta"
        Me.chkCtoVta.Size = New System.Drawing.Size(16, 16)
        Me.chkCtoVta.TabIndex = 153
        Me.ToolTip1.SetToolTip(Me.chkCtoVta, "Agregar Costo de lo Facturado")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(30, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 152
        Me.Label10.Text = "C"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Agregar Costo de lo Facturado")
        '
        'chkVta
        '
        Me.chkVta.Location = New System.Drawing.Point(8, 26)
        Me.chkVta.Name = "chkVta"
        Me.chkVta.Size = New System.Drawing.Size(16, 16)
        Me.chkVta.TabIndex = 153
        Me.ToolTip1.SetToolTip(Me.chkVta, "Agregar Ventas")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 16)
        Me.Label8.TabIndex = 152
        Me.Label8.Text = "V"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Agregar Ventas")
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
        Me.lblTip.Location = New System.Drawing.Point(50, 9)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(71, 16)
        Me.lblTip.TabIndex = 68
        Me.lblTip.Text = "Mes"
        Me.lblTip.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblTip, "Mes")
        '
        'cmbMes
        '
        Me.cmbMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMes.Items.AddRange(New Object() {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"})
        Me.cmbMes.Location = New System.Drawing.Point(50, 26)
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Size = New System.Drawing.Size(71, 21)
        Me.cmbMes.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbMes, "Mes")
        '
        'chkRepAnu
        '
        Me.chkRepAnu.Location = New System.Drawing.Point(6, 27)
        Me.chkRepAnu.Name = "chkRepAnu"
        Me.chkRepAnu.Size = New System.Drawing.Size(16, 16)
        Me.chkRepAnu.TabIndex = 155
        Me.ToolTip1.SetToolTip(Me.chkRepAnu, "Reporte  anual")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 154
        Me.Label1.Text = "A"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Reporte  anual")
        '
        'chkRes
        '
        Me.chkRes.Location = New System.Drawing.Point(28, 27)
        Me.chkRes.Name = "chkRes"
        Me.chkRes.Size = New System.Drawing.Size(16, 16)
        Me.chkRes.TabIndex = 157
        Me.ToolTip1.SetToolTip(Me.chkRes, "Tipo Resúmen")
        '
        'Label
        '
        Me.Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label.Location = New System.Drawing.Point(28, 9)
        Me.Label.Name = "Label"
        Me.Label.Size = New System.Drawing.Size(16, 16)
        Me.Label.TabIndex = 156
        Me.Label.Text = "R"
        Me.Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label, "Tipo Resúmen")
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
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConSel})
        '
        'mnuConSel
        '
        Me.mnuConSel.Index = 0
        Me.mnuConSel.Text = "&Consultar selecciones"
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
        'cmnuConAld
        '
        Me.cmnuConAld.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAld})
        '
        'mnuConAld
        '
        Me.mnuConAld.Index = 0
        Me.mnuConAld.Text = "&Consultar almacenes"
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
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Des, Me.Enero, Me.Febrero, Me.Marzo, Me.Abril, Me.Mayo, Me.Junio, Me.Julio, Me.Agosto, Me.Septiembre, Me.Octubre, Me.Noviembre, Me.Diciembre, Me.Anual})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "       Descripción"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 150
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
        Me.Anual.MappingName = "Tot"
        Me.Anual.NullText = ""
        Me.Anual.ReadOnly = True
        Me.Anual.Width = 75
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkCtoVta)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.chkVta)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Location = New System.Drawing.Point(740, 598)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(56, 48)
        Me.GroupBox3.TabIndex = 90
        Me.GroupBox3.TabStop = False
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
        Me.grdAlm.Location = New System.Drawing.Point(128, 624)
        Me.grdAlm.Name = "grdAlm"
        Me.grdAlm.Size = New System.Drawing.Size(12, 19)
        Me.grdAlm.TabIndex = 93
        Me.grdAlm.Visible = False
        '
        'grdGpo
        '
        Me.grdGpo.DataMember = ""
        Me.grdGpo.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdGpo.Location = New System.Drawing.Point(146, 624)
        Me.grdGpo.Name = "grdGpo"
        Me.grdGpo.Size = New System.Drawing.Size(12, 19)
        Me.grdGpo.TabIndex = 94
        Me.grdGpo.Visible = False
        '
        'fraMov
        '
        Me.fraMov.Controls.Add(Me.chkRes)
        Me.fraMov.Controls.Add(Me.Label)
        Me.fraMov.Controls.Add(Me.chkRepAnu)
        Me.fraMov.Controls.Add(Me.Label1)
        Me.fraMov.Controls.Add(Me.lblTip)
        Me.fraMov.Controls.Add(Me.cmbMes)
        Me.fraMov.Location = New System.Drawing.Point(802, 598)
        Me.fraMov.Name = "fraMov"
        Me.fraMov.Size = New System.Drawing.Size(142, 48)
        Me.fraMov.TabIndex = 95
        Me.fraMov.TabStop = False
        '
        'frmAud_ConsultarCostoVenta
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(958, 668)
        Me.Controls.Add(Me.fraMov)
        Me.Controls.Add(Me.grdGpo)
        Me.Controls.Add(Me.grdAlm)
        Me.Controls.Add(Me.grdCdx3)
        Me.Controls.Add(Me.lblEntradas)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_ConsultarCostoVenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación - Consultar Costo de Venta"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdCdx3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAlm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMov.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
