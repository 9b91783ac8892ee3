Partial Class frmAud_FecCat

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

#Region "Código generado por el Diseñador de Windows Forms "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_FecCat))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdVenta = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Categoria = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Nombre = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Venta = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Iva = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Total = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Plus = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.PromPlu = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.CancelImp = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.CancelUni = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.CancelReg = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblCancPlus = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblCancImp = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPplu = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblVtaBruta = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblCancRegs = New System.Windows.Forms.Label()
        Me.lblIva = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblVtaNeta = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDias = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblPlus = New System.Windows.Forms.Label()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPlu = New System.Windows.Forms.TextBox()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.Grafica = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.Grafica2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(848, 530)
        Me.GroupBox1.TabIndex = 101
        Me.GroupBox1.TabStop = False
        '
        'grdVenta
        '
        Me.grdVenta.CaptionForeColor = System.Drawing.Color.White
        Me.grdVenta.DataMember = ""
        Me.grdVenta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdVenta.Location = New System.Drawing.Point(8, 19)
        Me.grdVenta.Name = "grdVenta"
        Me.grdVenta.ReadOnly = True
        Me.grdVenta.Size = New System.Drawing.Size(832, 505)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en columna para ordenar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Categoria, Me.Nombre, Me.Venta, Me.Iva, Me.Total, Me.Plus, Me.PromPlu, Me.CancelImp, Me.CancelUni, Me.CancelReg})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Categoria
        '
        Me.Categoria.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Categoria.Format = ""
        Me.Categoria.FormatInfo = Nothing
        Me.Categoria.HeaderText = "Sub"
        Me.Categoria.MappingName = "aPlu"
        Me.Categoria.NullText = ""
        Me.Categoria.ReadOnly = True
        Me.Categoria.Width = 45
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "Descripcion "
        Me.Nombre.MappingName = "aNol"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 180
        '
        'Venta
        '
        Me.Venta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Venta.Format = "#,##0.00"
        Me.Venta.FormatInfo = Nothing
        Me.Venta.HeaderText = "Venta  Neta ."
        Me.Venta.MappingName = "aImp"
        Me.Venta.NullText = ""
        Me.Venta.ReadOnly = True
        Me.Venta.Width = 85
        '
        'Iva
        '
        Me.Iva.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Iva.Format = "#,##0.00"
        Me.Iva.FormatInfo = Nothing
        Me.Iva.HeaderText = "Iva ."
        Me.Iva.MappingName = "aIva"
        Me.Iva.NullText = ""
        Me.Iva.ReadOnly = True
        Me.Iva.Width = 65
        '
        'Total
        '
        Me.Total.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Total.Format = "#,##0.00"
        Me.Total.FormatInfo = Nothing
        Me.Total.HeaderText = "Venta Bruta ."
        Me.Total.MappingName = "aTot"
        Me.Total.NullText = ""
        Me.Total.ReadOnly = True
        Me.Total.Width = 85
        '
        'Plus
        '
        Me.Plus.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Plus.Format = "#,##0"
        Me.Plus.FormatInfo = Nothing
        Me.Plus.HeaderText = "Plus ."
        Me.Plus.MappingName = "aCan"
        Me.Plus.NullText = ""
        Me.Plus.ReadOnly = True
        Me.Plus.Width = 60
        '
        'PromPlu
        '
        Me.PromPlu.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PromPlu.Format = "#,##0.00"
        Me.PromPlu.FormatInfo = Nothing
        Me.PromPlu.HeaderText = "$/Plu ."
        Me.PromPlu.MappingName = "aPrp"
        Me.PromPlu.NullText = ""
        Me.PromPlu.ReadOnly = True
        Me.PromPlu.Width = 60
        '
        'CancelImp
        '
        Me.CancelImp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CancelImp.Format = "#,##0.00"
        Me.CancelImp.FormatInfo = Nothing
        Me.CancelImp.HeaderText = "CancImp  ."
        Me.CancelImp.MappingName = "aCai"
        Me.CancelImp.NullText = ""
        Me.CancelImp.ReadOnly = True
        Me.CancelImp.Width = 85
        '
        'CancelUni
        '
        Me.CancelUni.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CancelUni.Format = "#,##0"
        Me.CancelUni.FormatInfo = Nothing
        Me.CancelUni.HeaderText = "PlusCanc ."
        Me.CancelUni.MappingName = "aCau"
        Me.CancelUni.NullText = ""
        Me.CancelUni.ReadOnly = True
        Me.CancelUni.Width = 60
        '
        'CancelReg
        '
        Me.CancelReg.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CancelReg.Format = "#,##0"
        Me.CancelReg.FormatInfo = Nothing
        Me.CancelReg.HeaderText = "CancReg ."
        Me.CancelReg.MappingName = "aCar"
        Me.CancelReg.NullText = ""
        Me.CancelReg.ReadOnly = True
        Me.CancelReg.Width = 60
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblCancPlus)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblCancImp)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblPplu)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.lblVtaBruta)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lblCancRegs)
        Me.GroupBox2.Controls.Add(Me.lblIva)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.lblVtaNeta)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lblPlus)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 568)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        '
        'lblCancPlus
        '
        Me.lblCancPlus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCancPlus.Location = New System.Drawing.Point(512, 24)
        Me.lblCancPlus.Name = "lblCancPlus"
        Me.lblCancPlus.Size = New System.Drawing.Size(56, 16)
        Me.lblCancPlus.TabIndex = 51
        Me.lblCancPlus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancPlus, "Plus cancelados")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(512, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "PlusCanc"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCancImp
        '
        Me.lblCancImp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCancImp.Location = New System.Drawing.Point(432, 24)
        Me.lblCancImp.Name = "lblCancImp"
        Me.lblCancImp.Size = New System.Drawing.Size(80, 16)
        Me.lblCancImp.TabIndex = 49
        Me.lblCancImp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancImp, "Importe de cancelaciones")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(432, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Canc/Importe"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(136, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Iva"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPplu
        '
        Me.lblPplu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPplu.Location = New System.Drawing.Point(360, 24)
        Me.lblPplu.Name = "lblPplu"
        Me.lblPplu.Size = New System.Drawing.Size(72, 16)
        Me.lblPplu.TabIndex = 34
        Me.lblPplu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPplu, "Promedio por plu")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(360, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 16)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "$/Plu"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVtaBruta
        '
        Me.lblVtaBruta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVtaBruta.Location = New System.Drawing.Point(216, 24)
        Me.lblVtaBruta.Name = "lblVtaBruta"
        Me.lblVtaBruta.Size = New System.Drawing.Size(80, 16)
        Me.lblVtaBruta.TabIndex = 32
        Me.lblVtaBruta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaBruta, "Venta con iva")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(216, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 31
        Me.Label18.Text = "Venta c/iva"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCancRegs
        '
        Me.lblCancRegs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCancRegs.Location = New System.Drawing.Point(568, 24)
        Me.lblCancRegs.Name = "lblCancRegs"
        Me.lblCancRegs.Size = New System.Drawing.Size(56, 16)
        Me.lblCancRegs.TabIndex = 28
        Me.lblCancRegs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancRegs, "Número de cancelaciones")
        '
        'lblIva
        '
        Me.lblIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva.Location = New System.Drawing.Point(136, 24)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(80, 16)
        Me.lblIva.TabIndex = 22
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Iva")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(568, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Canc#"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVtaNeta
        '
        Me.lblVtaNeta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVtaNeta.Location = New System.Drawing.Point(56, 24)
        Me.lblVtaNeta.Name = "lblVtaNeta"
        Me.lblVtaNeta.Size = New System.Drawing.Size(80, 16)
        Me.lblVtaNeta.TabIndex = 10
        Me.lblVtaNeta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaNeta, "Venta neta")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(56, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Venta Neta"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Cats"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDias
        '
        Me.lblDias.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDias.Location = New System.Drawing.Point(8, 24)
        Me.lblDias.Name = "lblDias"
        Me.lblDias.Size = New System.Drawing.Size(40, 16)
        Me.lblDias.TabIndex = 0
        Me.lblDias.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDias, "Número de Subcategorias")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(304, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Plus"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPlus
        '
        Me.lblPlus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlus.Location = New System.Drawing.Point(304, 24)
        Me.lblPlus.Name = "lblPlus"
        Me.lblPlus.Size = New System.Drawing.Size(56, 16)
        Me.lblPlus.TabIndex = 3
        Me.lblPlus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlus, "Plus vendidos")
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
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        '
        'ExhibeTodo
        '
        Me.ExhibeTodo.ImageIndex = 3
        Me.ExhibeTodo.Name = "ExhibeTodo"
        Me.ExhibeTodo.ToolTipText = "Exhibe todo"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lblDescripcion)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtPlu)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox3.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(664, 568)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(192, 88)
        Me.GroupBox3.TabIndex = 99
        Me.GroupBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(32, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(152, 16)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Descripción"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDescripcion
        '
        Me.lblDescripcion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescripcion.Location = New System.Drawing.Point(32, 24)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(152, 20)
        Me.lblDescripcion.TabIndex = 19
        Me.lblDescripcion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescripcion, "Descripción ")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Cg"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPlu
        '
        Me.txtPlu.ContextMenu = Me.ContextMenu1
        Me.txtPlu.Location = New System.Drawing.Point(8, 24)
        Me.txtPlu.MaxLength = 2
        Me.txtPlu.Name = "txtPlu"
        Me.txtPlu.Size = New System.Drawing.Size(24, 20)
        Me.txtPlu.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPlu, "Clic derecho para consultar Categorias")
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Consultar Categorias"
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(8, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "De fecha"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 64)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 64)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(96, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "A fecha"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 102
        Me.PicLogo.TabStop = False
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton9, Me.ToolBarButton10, Me.ExhibeTodo, Me.ToolBarButton11, Me.Imprimir, Me.ToolBarButton1, Me.Grafica, Me.ToolBarButton2, Me.Grafica2})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(864, 28)
        Me.tbaPrincipal.TabIndex = 103
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 0
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grafica
        '
        Me.Grafica.ImageIndex = 7
        Me.Grafica.Name = "Grafica"
        Me.Grafica.ToolTipText = "Gráfica de ventas por categoria"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grafica2
        '
        Me.Grafica2.ImageIndex = 8
        Me.Grafica2.Name = "Grafica2"
        Me.Grafica2.ToolTipText = "Gráfica de ventas por categoria"
        '
        'frmAud_FecCat
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(864, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_FecCat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación - Ventas por Categoria"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Nombre As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Venta As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Plus As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PromPlu As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CancelImp As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CancelUni As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CancelReg As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCancPlus As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblCancImp As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPplu As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblVtaBruta As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblCancRegs As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblVtaNeta As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPlus As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPlu As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Categoria As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grafica As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grafica2 As System.Windows.Forms.ToolBarButton
End Class
