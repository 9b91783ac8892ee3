Partial Class frmAud_VtaTotDia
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

    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents Fecha As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Venta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PlusDif As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cuentas As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Notas As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Clientes As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents MenuTotal As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents lblNot As System.Windows.Forms.Label
    Friend WithEvents lblCli As System.Windows.Forms.Label
    Friend WithEvents lblCue As System.Windows.Forms.Label
    Friend WithEvents PorcMenu As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Plus As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Bruta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PromPlu As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PromCuenta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PromNota As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PromCliente As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblVtaNeta As System.Windows.Forms.Label
    Friend WithEvents lblPlus As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents lblVtaBruta As System.Windows.Forms.Label
    Friend WithEvents lblPplu As System.Windows.Forms.Label
    Friend WithEvents lblPcli As System.Windows.Forms.Label
    Friend WithEvents lblPcue As System.Windows.Forms.Label
    Friend WithEvents lblPnot As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grafica As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbDiaSem As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDiaMes As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_VtaTotDia))
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Grafica = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Fecha = New DataGridTextBoxColumnNoActiveCell
        Me.Venta = New DataGridTextBoxColumnNoActiveCell
        Me.Iva = New DataGridTextBoxColumnNoActiveCell
        Me.Bruta = New DataGridTextBoxColumnNoActiveCell
        Me.Plus = New DataGridTextBoxColumnNoActiveCell
        Me.PromPlu = New DataGridTextBoxColumnNoActiveCell
        Me.PlusDif = New DataGridTextBoxColumnNoActiveCell
        Me.MenuTotal = New DataGridTextBoxColumnNoActiveCell
        Me.PorcMenu = New DataGridTextBoxColumnNoActiveCell
        Me.Cuentas = New DataGridTextBoxColumnNoActiveCell
        Me.PromCuenta = New DataGridTextBoxColumnNoActiveCell
        Me.Notas = New DataGridTextBoxColumnNoActiveCell
        Me.PromNota = New DataGridTextBoxColumnNoActiveCell
        Me.Clientes = New DataGridTextBoxColumnNoActiveCell
        Me.PromCliente = New DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbDiaMes = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbDiaSem = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblPnot = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPcue = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.lblPcli = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblPplu = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblVtaBruta = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblCli = New System.Windows.Forms.Label
        Me.lblNot = New System.Windows.Forms.Label
        Me.lblCue = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblVtaNeta = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblDias = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPlus = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ExhibeTodo
        '
        Me.ExhibeTodo.ImageIndex = 3
        Me.ExhibeTodo.Name = "ExhibeTodo"
        Me.ExhibeTodo.ToolTipText = "Exhibe todo"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton9, Me.ToolBarButton10, Me.ExhibeTodo, Me.ToolBarButton11, Me.Imprimir, Me.ToolBarButton1, Me.Grafica})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(862, 28)
        Me.tbaPrincipal.TabIndex = 83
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
        Me.Grafica.ToolTipText = "Gráfica de ventas"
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
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(848, 522)
        Me.GroupBox1.TabIndex = 81
        Me.GroupBox1.TabStop = False
        '
        'grdVenta
        '
        Me.grdVenta.CaptionForeColor = System.Drawing.Color.White
        Me.grdVenta.DataMember = ""
        Me.grdVenta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdVenta.Location = New System.Drawing.Point(8, 16)
        Me.grdVenta.Name = "grdVenta"
        Me.grdVenta.ReadOnly = True
        Me.grdVenta.Size = New System.Drawing.Size(832, 500)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en columna para ordenar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fecha, Me.Venta, Me.Iva, Me.Bruta, Me.Plus, Me.PromPlu, Me.PlusDif, Me.MenuTotal, Me.PorcMenu, Me.Cuentas, Me.PromCuenta, Me.Notas, Me.PromNota, Me.Clientes, Me.PromCliente})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Fecha
        '
        Me.Fecha.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Fecha.Format = ""
        Me.Fecha.FormatInfo = Nothing
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.MappingName = "avtFecha"
        Me.Fecha.NullText = ""
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 65
        '
        'Venta
        '
        Me.Venta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Venta.Format = "#,##0.00"
        Me.Venta.FormatInfo = Nothing
        Me.Venta.HeaderText = "Venta  Neta ."
        Me.Venta.MappingName = "avtImp"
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
        Me.Iva.MappingName = "avtIva"
        Me.Iva.NullText = ""
        Me.Iva.ReadOnly = True
        Me.Iva.Width = 65
        '
        'Bruta
        '
        Me.Bruta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Bruta.Format = "#,##0.00"
        Me.Bruta.FormatInfo = Nothing
        Me.Bruta.HeaderText = "Venta Bruta ."
        Me.Bruta.MappingName = "avtBru"
        Me.Bruta.NullText = ""
        Me.Bruta.ReadOnly = True
        Me.Bruta.Width = 85
        '
        'Plus
        '
        Me.Plus.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Plus.Format = "#,##0"
        Me.Plus.FormatInfo = Nothing
        Me.Plus.HeaderText = "Plus ."
        Me.Plus.MappingName = "avtUni"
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
        Me.PromPlu.MappingName = "avtPpl"
        Me.PromPlu.NullText = ""
        Me.PromPlu.ReadOnly = True
        Me.PromPlu.Width = 60
        '
        'PlusDif
        '
        Me.PlusDif.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PlusDif.Format = "#,##0"
        Me.PlusDif.FormatInfo = Nothing
        Me.PlusDif.HeaderText = "PlusDif ."
        Me.PlusDif.MappingName = "avtDif"
        Me.PlusDif.NullText = ""
        Me.PlusDif.ReadOnly = True
        Me.PlusDif.Width = 60
        '
        'MenuTotal
        '
        Me.MenuTotal.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.MenuTotal.Format = "#,##0"
        Me.MenuTotal.FormatInfo = Nothing
        Me.MenuTotal.HeaderText = "Menú ."
        Me.MenuTotal.MappingName = "avtMen"
        Me.MenuTotal.NullText = ""
        Me.MenuTotal.ReadOnly = True
        Me.MenuTotal.Width = 60
        '
        'PorcMenu
        '
        Me.PorcMenu.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PorcMenu.Format = "##0.0%"
        Me.PorcMenu.FormatInfo = Nothing
        Me.PorcMenu.HeaderText = "%Menú ."
        Me.PorcMenu.MappingName = "avtPpd"
        Me.PorcMenu.NullText = ""
        Me.PorcMenu.ReadOnly = True
        Me.PorcMenu.Width = 50
        '
        'Cuentas
        '
        Me.Cuentas.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cuentas.Format = "#,##0"
        Me.Cuentas.FormatInfo = Nothing
        Me.Cuentas.HeaderText = "Cuentas ."
        Me.Cuentas.MappingName = "avtCue"
        Me.Cuentas.NullText = ""
        Me.Cuentas.ReadOnly = True
        Me.Cuentas.Width = 60
        '
        'PromCuenta
        '
        Me.PromCuenta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PromCuenta.Format = "#,##0.00"
        Me.PromCuenta.FormatInfo = Nothing
        Me.PromCuenta.HeaderText = "$/Cuenta ."
        Me.PromCuenta.MappingName = "avtPcu"
        Me.PromCuenta.NullText = ""
        Me.PromCuenta.ReadOnly = True
        Me.PromCuenta.Width = 60
        '
        'Notas
        '
        Me.Notas.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Notas.Format = "#,##0"
        Me.Notas.FormatInfo = Nothing
        Me.Notas.HeaderText = "Notas  ."
        Me.Notas.MappingName = "avtNot"
        Me.Notas.NullText = ""
        Me.Notas.ReadOnly = True
        Me.Notas.Width = 60
        '
        'PromNota
        '
        Me.PromNota.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PromNota.Format = "#,##0.00"
        Me.PromNota.FormatInfo = Nothing
        Me.PromNota.HeaderText = "$/Nota  ."
        Me.PromNota.MappingName = "avtPno"
        Me.PromNota.NullText = ""
        Me.PromNota.ReadOnly = True
        Me.PromNota.Width = 60
        '
        'Clientes
        '
        Me.Clientes.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Clientes.Format = "#,##0"
        Me.Clientes.FormatInfo = Nothing
        Me.Clientes.HeaderText = "Clientes  ."
        Me.Clientes.MappingName = "avtPer"
        Me.Clientes.NullText = ""
        Me.Clientes.ReadOnly = True
        Me.Clientes.Width = 60
        '
        'PromCliente
        '
        Me.PromCliente.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PromCliente.Format = "#,##0.00"
        Me.PromCliente.FormatInfo = Nothing
        Me.PromCliente.HeaderText = "$/Cliente  ."
        Me.PromCliente.MappingName = "avtPpe"
        Me.PromCliente.NullText = ""
        Me.PromCliente.ReadOnly = True
        Me.PromCliente.Width = 60
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.cmbDiaMes)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox3.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.cmbDiaSem)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(552, 608)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(304, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 87
        Me.Label5.Text = "Dia"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbDiaMes
        '
        Me.cmbDiaMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiaMes.Items.AddRange(New Object() {"", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.cmbDiaMes.Location = New System.Drawing.Point(8, 24)
        Me.cmbDiaMes.Name = "cmbDiaMes"
        Me.cmbDiaMes.Size = New System.Drawing.Size(40, 21)
        Me.cmbDiaMes.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbDiaMes, "Dia del mes")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(120, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "De fecha"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaIni.Location = New System.Drawing.Point(120, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaFin.Location = New System.Drawing.Point(208, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(208, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "A fecha"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbDiaSem
        '
        Me.cmbDiaSem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiaSem.Items.AddRange(New Object() {"", "Lunes", "Martes", "Miercoles", "Jueves", "Viernes", "Sabado", "Domingo"})
        Me.cmbDiaSem.Location = New System.Drawing.Point(48, 24)
        Me.cmbDiaSem.Name = "cmbDiaSem"
        Me.cmbDiaSem.Size = New System.Drawing.Size(72, 21)
        Me.cmbDiaSem.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbDiaSem, "Dia de la semana")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(48, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 85
        Me.Label4.Text = "Dia/Sem"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblPnot)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblPcue)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.lblPcli)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.lblPplu)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.lblVtaBruta)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lblCli)
        Me.GroupBox2.Controls.Add(Me.lblNot)
        Me.GroupBox2.Controls.Add(Me.lblCue)
        Me.GroupBox2.Controls.Add(Me.lblIva)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.lblVtaNeta)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lblPlus)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 560)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(848, 48)
        Me.GroupBox2.TabIndex = 80
        Me.GroupBox2.TabStop = False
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
        'lblPnot
        '
        Me.lblPnot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPnot.Location = New System.Drawing.Point(632, 24)
        Me.lblPnot.Name = "lblPnot"
        Me.lblPnot.Size = New System.Drawing.Size(72, 16)
        Me.lblPnot.TabIndex = 46
        Me.lblPnot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPnot, "Promedio por nota")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(632, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "$/Nota"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPcue
        '
        Me.lblPcue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPcue.Location = New System.Drawing.Point(496, 24)
        Me.lblPcue.Name = "lblPcue"
        Me.lblPcue.Size = New System.Drawing.Size(72, 16)
        Me.lblPcue.TabIndex = 44
        Me.lblPcue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPcue, "Promedio por cuenta")
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Location = New System.Drawing.Point(496, 8)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(72, 16)
        Me.Label29.TabIndex = 43
        Me.Label29.Text = "$/Cuenta"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPcli
        '
        Me.lblPcli.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPcli.Location = New System.Drawing.Point(768, 24)
        Me.lblPcli.Name = "lblPcli"
        Me.lblPcli.Size = New System.Drawing.Size(72, 16)
        Me.lblPcli.TabIndex = 42
        Me.lblPcli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPcli, "Promedio por cliente")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(768, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 16)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "$/Cliente"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'lblCli
        '
        Me.lblCli.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCli.Location = New System.Drawing.Point(712, 24)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(56, 16)
        Me.lblCli.TabIndex = 29
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCli, "Clientes atendidos")
        '
        'lblNot
        '
        Me.lblNot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNot.Location = New System.Drawing.Point(576, 24)
        Me.lblNot.Name = "lblNot"
        Me.lblNot.Size = New System.Drawing.Size(56, 16)
        Me.lblNot.TabIndex = 28
        Me.lblNot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblNot, "Notas atendidas")
        '
        'lblCue
        '
        Me.lblCue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCue.Location = New System.Drawing.Point(440, 24)
        Me.lblCue.Name = "lblCue"
        Me.lblCue.Size = New System.Drawing.Size(56, 16)
        Me.lblCue.TabIndex = 27
        Me.lblCue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCue, "Cuentas atendidas")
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
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(712, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 16)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "Clientes"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(576, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Notas"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(440, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "Cuentas"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.Label2.Text = "Dias"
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
        Me.ToolTip1.SetToolTip(Me.lblDias, "Dias de venta")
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
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 82
        Me.PicLogo.TabStop = False
        '
        'frmAud_VtaTotDia
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(862, 668)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_VtaTotDia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Ventas - Ventas Totales por Dia"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
