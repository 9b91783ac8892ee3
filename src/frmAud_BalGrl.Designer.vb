Partial Class frmAud_BalGrl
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

    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpFecImp As System.Windows.Forms.DateTimePicker
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblAct As System.Windows.Forms.Label
    Friend WithEvents lblPas As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblPasCap As System.Windows.Forms.Label
    Friend WithEvents lblCap As System.Windows.Forms.Label
    Friend WithEvents grdCap As System.Windows.Forms.DataGrid
    Friend WithEvents grdAct As System.Windows.Forms.DataGrid
    Friend WithEvents grdPas As System.Windows.Forms.DataGrid
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents NombrePas As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TotalPas As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents NombreAct As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TotalAct As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents TotalCap As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreCap As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblRes As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblActTot As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblAno As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbAno As System.Windows.Forms.ComboBox
	Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_BalGrl))
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblActTot = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblRes = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblPasCap = New System.Windows.Forms.Label
        Me.lblCap = New System.Windows.Forms.Label
        Me.lblPas = New System.Windows.Forms.Label
        Me.grdCap = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle
        Me.NombreCap = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.TotalCap = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.grdPas = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.NombrePas = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.TotalPas = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.grdAct = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.NombreAct = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.TotalAct = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.lblAct = New System.Windows.Forms.Label
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtpFecImp = New System.Windows.Forms.DateTimePicker
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.lblAno = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbAno = New System.Windows.Forms.ComboBox
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(358, 614)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 75
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lblActTot)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblRes)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblPasCap)
        Me.GroupBox1.Controls.Add(Me.lblCap)
        Me.GroupBox1.Controls.Add(Me.lblPas)
        Me.GroupBox1.Controls.Add(Me.grdCap)
        Me.GroupBox1.Controls.Add(Me.grdPas)
        Me.GroupBox1.Controls.Add(Me.grdAct)
        Me.GroupBox1.Controls.Add(Me.lblAct)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(856, 560)
        Me.GroupBox1.TabIndex = 70
        Me.GroupBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(480, 537)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 75
        Me.Label9.Text = "="
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(197, 537)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 16)
        Me.Label8.TabIndex = 74
        Me.Label8.Text = "ACTIVO"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblActTot
        '
        Me.lblActTot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblActTot.ForeColor = System.Drawing.Color.Blue
        Me.lblActTot.Location = New System.Drawing.Point(309, 537)
        Me.lblActTot.Name = "lblActTot"
        Me.lblActTot.Size = New System.Drawing.Size(96, 16)
        Me.lblActTot.TabIndex = 73
        Me.lblActTot.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblActTot, "Total Activo")
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(8, 521)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(840, 8)
        Me.GroupBox4.TabIndex = 72
        Me.GroupBox4.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(432, 308)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(416, 8)
        Me.GroupBox2.TabIndex = 71
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(466, 481)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(267, 16)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "RESULTADO DEL EJERCICIO"
        Me.ToolTip1.SetToolTip(Me.Label2, "Resultado de este ejercicio")
        '
        'lblRes
        '
        Me.lblRes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRes.Location = New System.Drawing.Point(733, 481)
        Me.lblRes.Name = "lblRes"
        Me.lblRes.Size = New System.Drawing.Size(96, 16)
        Me.lblRes.TabIndex = 69
        Me.lblRes.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblRes, "Resultado del Ejercicio")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(197, 505)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 16)
        Me.Label7.TabIndex = 68
        Me.Label7.Text = "Total Activo"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(613, 537)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 16)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "PASIVO + CAPITAL"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(613, 505)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 16)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Total Capital"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(613, 292)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 16)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "Total Pasivo"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPasCap
        '
        Me.lblPasCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPasCap.ForeColor = System.Drawing.Color.Blue
        Me.lblPasCap.Location = New System.Drawing.Point(733, 537)
        Me.lblPasCap.Name = "lblPasCap"
        Me.lblPasCap.Size = New System.Drawing.Size(96, 16)
        Me.lblPasCap.TabIndex = 64
        Me.lblPasCap.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPasCap, "Total Pasivo + Capital")
        '
        'lblCap
        '
        Me.lblCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCap.Location = New System.Drawing.Point(733, 505)
        Me.lblCap.Name = "lblCap"
        Me.lblCap.Size = New System.Drawing.Size(96, 16)
        Me.lblCap.TabIndex = 63
        Me.lblCap.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblCap, "Total Capital")
        '
        'lblPas
        '
        Me.lblPas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPas.Location = New System.Drawing.Point(733, 292)
        Me.lblPas.Name = "lblPas"
        Me.lblPas.Size = New System.Drawing.Size(96, 16)
        Me.lblPas.TabIndex = 62
        Me.lblPas.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPas, "Total Pasivo")
        '
        'grdCap
        '
        Me.grdCap.CaptionForeColor = System.Drawing.Color.White
        Me.grdCap.CaptionText = "CAPITAL"
        Me.grdCap.DataMember = ""
        Me.grdCap.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCap.Location = New System.Drawing.Point(432, 324)
        Me.grdCap.Name = "grdCap"
        Me.grdCap.ReadOnly = True
        Me.grdCap.Size = New System.Drawing.Size(416, 154)
        Me.grdCap.TabIndex = 2
        Me.grdCap.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        Me.ToolTip1.SetToolTip(Me.grdCap, "Clic en columna para ordenar")
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.DataGrid = Me.grdCap
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.NombreCap, Me.TotalCap})
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "tblCap"
        Me.DataGridTableStyle3.ReadOnly = True
        '
        'NombreCap
        '
        Me.NombreCap.Format = ""
        Me.NombreCap.FormatInfo = Nothing
        Me.NombreCap.HeaderText = "                       Descripción"
        Me.NombreCap.MappingName = "aNom"
        Me.NombreCap.NullText = ""
        Me.NombreCap.ReadOnly = True
        Me.NombreCap.Width = 255
        '
        'TotalCap
        '
        Me.TotalCap.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalCap.Format = "#,###.00"
        Me.TotalCap.FormatInfo = Nothing
        Me.TotalCap.HeaderText = "Total  ."
        Me.TotalCap.MappingName = "aTot"
        Me.TotalCap.NullText = ""
        Me.TotalCap.ReadOnly = True
        Me.TotalCap.Width = 105
        '
        'grdPas
        '
        Me.grdPas.CaptionForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.grdPas.CaptionText = "PASIVO"
        Me.grdPas.DataMember = ""
        Me.grdPas.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPas.Location = New System.Drawing.Point(432, 16)
        Me.grdPas.Name = "grdPas"
        Me.grdPas.ReadOnly = True
        Me.grdPas.Size = New System.Drawing.Size(416, 273)
        Me.grdPas.TabIndex = 1
        Me.grdPas.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdPas, "Clic en columna para ordenar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdPas
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.NombrePas, Me.TotalPas})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblPas"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'NombrePas
        '
        Me.NombrePas.Format = ""
        Me.NombrePas.FormatInfo = Nothing
        Me.NombrePas.HeaderText = "                         Descripción"
        Me.NombrePas.MappingName = "aNom"
        Me.NombrePas.NullText = ""
        Me.NombrePas.ReadOnly = True
        Me.NombrePas.Width = 255
        '
        'TotalPas
        '
        Me.TotalPas.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalPas.Format = "#,###.00"
        Me.TotalPas.FormatInfo = Nothing
        Me.TotalPas.HeaderText = "Total  ."
        Me.TotalPas.MappingName = "aTot"
        Me.TotalPas.NullText = ""
        Me.TotalPas.ReadOnly = True
        Me.TotalPas.Width = 105
        '
        'grdAct
        '
        Me.grdAct.CaptionForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.grdAct.CaptionText = "ACTIVO"
        Me.grdAct.DataMember = ""
        Me.grdAct.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdAct.Location = New System.Drawing.Point(8, 16)
        Me.grdAct.Name = "grdAct"
        Me.grdAct.ReadOnly = True
        Me.grdAct.Size = New System.Drawing.Size(416, 481)
        Me.grdAct.TabIndex = 0
        Me.grdAct.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdAct, "Clic en columna para ordenar")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdAct
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.NombreAct, Me.TotalAct})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tblAct"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'NombreAct
        '
        Me.NombreAct.Format = ""
        Me.NombreAct.FormatInfo = Nothing
        Me.NombreAct.HeaderText = "                       Descripción"
        Me.NombreAct.MappingName = "aNom"
        Me.NombreAct.NullText = ""
        Me.NombreAct.ReadOnly = True
        Me.NombreAct.Width = 255
        '
        'TotalAct
        '
        Me.TotalAct.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalAct.Format = "#,###.00"
        Me.TotalAct.FormatInfo = Nothing
        Me.TotalAct.HeaderText = "Total  ."
        Me.TotalAct.MappingName = "aTot"
        Me.TotalAct.NullText = ""
        Me.TotalAct.ReadOnly = True
        Me.TotalAct.Width = 105
        '
        'lblAct
        '
        Me.lblAct.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAct.Location = New System.Drawing.Point(309, 505)
        Me.lblAct.Name = "lblAct"
        Me.lblAct.Size = New System.Drawing.Size(96, 16)
        Me.lblAct.TabIndex = 61
        Me.lblAct.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblAct, "Total Activo")
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'dtpFecImp
        '
        Me.dtpFecImp.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFecImp.Location = New System.Drawing.Point(8, 24)
        Me.dtpFecImp.Name = "dtpFecImp"
        Me.dtpFecImp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dtpFecImp.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecImp.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFecImp, "Fecha de impresión")
        Me.dtpFecImp.Value = New Date(2007, 10, 9, 11, 4, 36, 468)
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(870, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 81
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblAno
        '
        Me.lblAno.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno.ForeColor = System.Drawing.Color.Red
        Me.lblAno.Location = New System.Drawing.Point(598, 622)
        Me.lblAno.Name = "lblAno"
        Me.lblAno.Size = New System.Drawing.Size(64, 24)
        Me.lblAno.TabIndex = 96
        Me.lblAno.Text = "2010"
        Me.lblAno.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblAno, "Año de operación")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(8, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "Año"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Año de operación. Base de Datos.")
        '
        'cmbAno
        '
        Me.cmbAno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAno.Location = New System.Drawing.Point(8, 24)
        Me.cmbAno.Name = "cmbAno"
        Me.cmbAno.Size = New System.Drawing.Size(56, 21)
        Me.cmbAno.TabIndex = 92
        Me.ToolTip1.SetToolTip(Me.cmbAno, "Seleccionar Base de Datos")
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.Imprimir, Me.ToolBarButton2, Me.ToolBarButton4})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(870, 28)
        Me.tbaPrincipal.TabIndex = 73
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 4
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.ToolTipText = "Graficar"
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.dtpFecImp)
        Me.GroupBox3.Location = New System.Drawing.Point(758, 598)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(104, 48)
        Me.GroupBox3.TabIndex = 71
        Me.GroupBox3.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Impresión"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(14, 614)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 74
        Me.PicLogo.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label12)
        Me.GroupBox9.Controls.Add(Me.cmbAno)
        Me.GroupBox9.Location = New System.Drawing.Point(678, 598)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox9.TabIndex = 95
        Me.GroupBox9.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmAud_BalGrl
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(870, 668)
        Me.Controls.Add(Me.lblAno)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_BalGrl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación - Imprimir Balance General"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
