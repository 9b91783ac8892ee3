Partial Public Class frmAud_VtaAnual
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

    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar

    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Dia As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ene As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mar As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Abr As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents May As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jun As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jul As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ago As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sep As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Oct As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nov As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Feb As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dic As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents lbl09 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lblAnual As System.Windows.Forms.Label
    Friend WithEvents Anual As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbVta As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTitRep As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_VtaAnual))
        Me.grdVenta = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Dia = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Ene = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Feb = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Mar = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Abr = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.May = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Jun = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Jul = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Ago = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Sep = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Oct = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Nov = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Dic = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.Anual = New GarvaNor.DataGridTextBoxColumnNoActiveCell()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.lbl09 = New System.Windows.Forms.Label()
        Me.lbl08 = New System.Windows.Forms.Label()
        Me.lbl07 = New System.Windows.Forms.Label()
        Me.lbl06 = New System.Windows.Forms.Label()
        Me.lbl05 = New System.Windows.Forms.Label()
        Me.lbl04 = New System.Windows.Forms.Label()
        Me.lbl03 = New System.Windows.Forms.Label()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.lblAnual = New System.Windows.Forms.Label()
        Me.lblTitRep = New System.Windows.Forms.Label()
        Me.cmbVta = New System.Windows.Forms.ComboBox()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdVenta
        '
        Me.grdVenta.CaptionForeColor = System.Drawing.Color.White
        Me.grdVenta.DataMember = ""
        Me.grdVenta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdVenta.Location = New System.Drawing.Point(8, 16)
        Me.grdVenta.Name = "grdVenta"
        Me.grdVenta.ReadOnly = True
        Me.grdVenta.Size = New System.Drawing.Size(864, 497)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Dia, Me.Ene, Me.Feb, Me.Mar, Me.Abr, Me.May, Me.Jun, Me.Jul, Me.Ago, Me.Sep, Me.Oct, Me.Nov, Me.Dic, Me.Anual})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Dia
        '
        Me.Dia.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Dia.Format = ""
        Me.Dia.FormatInfo = Nothing
        Me.Dia.HeaderText = "Dia"
        Me.Dia.MappingName = "aDia"
        Me.Dia.NullText = ""
        Me.Dia.Width = 30
        '
        'Ene
        '
        Me.Ene.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ene.Format = "#,##0.00"
        Me.Ene.FormatInfo = Nothing
        Me.Ene.HeaderText = "Ene  ."
        Me.Ene.MappingName = "a01"
        Me.Ene.NullText = ""
        Me.Ene.ReadOnly = True
        Me.Ene.Width = 90
        '
        'Feb
        '
        Me.Feb.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Feb.Format = "#,##0.00"
        Me.Feb.FormatInfo = Nothing
        Me.Feb.HeaderText = "Feb  ."
        Me.Feb.MappingName = "a02"
        Me.Feb.NullText = ""
        Me.Feb.ReadOnly = True
        Me.Feb.Width = 90
        '
        'Mar
        '
        Me.Mar.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Mar.Format = "#,##0.00"
        Me.Mar.FormatInfo = Nothing
        Me.Mar.HeaderText = "Mar  ."
        Me.Mar.MappingName = "a03"
        Me.Mar.NullText = ""
        Me.Mar.ReadOnly = True
        Me.Mar.Width = 90
        '
        'Abr
        '
        Me.Abr.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Abr.Format = "#,##0.00"
        Me.Abr.FormatInfo = Nothing
        Me.Abr.HeaderText = "Abr  ."
        Me.Abr.MappingName = "a04"
        Me.Abr.NullText = ""
        Me.Abr.ReadOnly = True
        Me.Abr.Width = 90
        '
        'May
        '
        Me.May.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.May.Format = "#,##0.00"
        Me.May.FormatInfo = Nothing
        Me.May.HeaderText = "May  ."
        Me.May.MappingName = "a05"
        Me.May.NullText = ""
        Me.May.ReadOnly = True
        Me.May.Width = 90
        '
        'Jun
        '
        Me.Jun.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Jun.Format = "#,##0.00"
        Me.Jun.FormatInfo = Nothing
        Me.Jun.HeaderText = "Jun  ."
        Me.Jun.MappingName = "a06"
        Me.Jun.NullText = ""
        Me.Jun.ReadOnly = True
        Me.Jun.Width = 90
        '
        'Jul
        '
        Me.Jul.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Jul.Format = "#,##0.00"
        Me.Jul.FormatInfo = Nothing
        Me.Jul.HeaderText = "Jul  ."
        Me.Jul.MappingName = "a07"
        Me.Jul.NullText = ""
        Me.Jul.ReadOnly = True
        Me.Jul.Width = 90
        '
        'Ago
        '
        Me.Ago.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ago.Format = "#,##0.00"
        Me.Ago.FormatInfo = Nothing
        Me.Ago.HeaderText = "Ago  ."
        Me.Ago.MappingName = "a08"
        Me.Ago.NullText = ""
        Me.Ago.ReadOnly = True
        Me.Ago.Width = 90
        '
        'Sep
        '
        Me.Sep.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Sep.Format = "#,##0.00"
        Me.Sep.FormatInfo = Nothing
        Me.Sep.HeaderText = "Sep  ."
        Me.Sep.MappingName = "a09"
        Me.Sep.NullText = ""
        Me.Sep.ReadOnly = True
        Me.Sep.Width = 90
        '
        'Oct
        '
        Me.Oct.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Oct.Format = "#,##0.00"
        Me.Oct.FormatInfo = Nothing
        Me.Oct.HeaderText = "Oct  ."
        Me.Oct.MappingName = "a10"
        Me.Oct.NullText = ""
        Me.Oct.ReadOnly = True
        Me.Oct.Width = 90
        '
        'Nov
        '
        Me.Nov.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Nov.Format = "#,##0.00"
        Me.Nov.FormatInfo = Nothing
        Me.Nov.HeaderText = "Nov  ."
        Me.Nov.MappingName = "a11"
        Me.Nov.NullText = ""
        Me.Nov.ReadOnly = True
        Me.Nov.Width = 90
        '
        'Dic
        '
        Me.Dic.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Dic.Format = "#,##0.00"
        Me.Dic.FormatInfo = Nothing
        Me.Dic.HeaderText = "Dic  ."
        Me.Dic.MappingName = "a12"
        Me.Dic.NullText = ""
        Me.Dic.ReadOnly = True
        Me.Dic.Width = 90
        '
        'Anual
        '
        Me.Anual.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Anual.Format = "#,##0.00"
        Me.Anual.FormatInfo = Nothing
        Me.Anual.HeaderText = "Anual ."
        Me.Anual.MappingName = "aTot"
        Me.Anual.NullText = ""
        Me.Anual.ReadOnly = True
        Me.Anual.Width = 90
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        '
        'lbl12
        '
        Me.lbl12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl12.Location = New System.Drawing.Point(800, 24)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(72, 16)
        Me.lbl12.TabIndex = 23
        Me.lbl12.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl12, "Total mensual")
        '
        'lbl11
        '
        Me.lbl11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl11.Location = New System.Drawing.Point(728, 24)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(72, 16)
        Me.lbl11.TabIndex = 21
        Me.lbl11.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl11, "Total mensual")
        '
        'lbl10
        '
        Me.lbl10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl10.Location = New System.Drawing.Point(656, 24)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(72, 16)
        Me.lbl10.TabIndex = 19
        Me.lbl10.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl10, "Total mensual")
        '
        'lbl09
        '
        Me.lbl09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl09.Location = New System.Drawing.Point(584, 24)
        Me.lbl09.Name = "lbl09"
        Me.lbl09.Size = New System.Drawing.Size(72, 16)
        Me.lbl09.TabIndex = 17
        Me.lbl09.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl09, "Total mensual")
        '
        'lbl08
        '
        Me.lbl08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl08.Location = New System.Drawing.Point(512, 24)
        Me.lbl08.Name = "lbl08"
        Me.lbl08.Size = New System.Drawing.Size(72, 16)
        Me.lbl08.TabIndex = 15
        Me.lbl08.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl08, "Total mensual")
        '
        'lbl07
        '
        Me.lbl07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl07.Location = New System.Drawing.Point(440, 24)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(72, 16)
        Me.lbl07.TabIndex = 13
        Me.lbl07.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl07, "Total mensual")
        '
        'lbl06
        '
        Me.lbl06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl06.Location = New System.Drawing.Point(368, 24)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(72, 16)
        Me.lbl06.TabIndex = 11
        Me.lbl06.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl06, "Total mensual")
        '
        'lbl05
        '
        Me.lbl05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl05.Location = New System.Drawing.Point(296, 24)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(72, 16)
        Me.lbl05.TabIndex = 9
        Me.lbl05.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl05, "Total mensual")
        '
        'lbl04
        '
        Me.lbl04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl04.Location = New System.Drawing.Point(224, 24)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(72, 16)
        Me.lbl04.TabIndex = 7
        Me.lbl04.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl04, "Total mensual")
        '
        'lbl03
        '
        Me.lbl03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl03.Location = New System.Drawing.Point(152, 24)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(72, 16)
        Me.lbl03.TabIndex = 5
        Me.lbl03.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl03, "Total mensual")
        '
        'lbl02
        '
        Me.lbl02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl02.Location = New System.Drawing.Point(80, 24)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(72, 16)
        Me.lbl02.TabIndex = 3
        Me.lbl02.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl02, "Total mensual")
        '
        'lbl01
        '
        Me.lbl01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl01.Location = New System.Drawing.Point(8, 24)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(72, 16)
        Me.lbl01.TabIndex = 1
        Me.lbl01.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lbl01, "Total mensual")
        '
        'lblAnual
        '
        Me.lblAnual.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAnual.Location = New System.Drawing.Point(146, 24)
        Me.lblAnual.Name = "lblAnual"
        Me.lblAnual.Size = New System.Drawing.Size(80, 21)
        Me.lblAnual.TabIndex = 25
        Me.lblAnual.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblAnual, "Total Anual")
        '
        'lblTitRep
        '
        Me.lblTitRep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitRep.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitRep.ForeColor = System.Drawing.Color.Blue
        Me.lblTitRep.Location = New System.Drawing.Point(137, 632)
        Me.lblTitRep.Name = "lblTitRep"
        Me.lblTitRep.Size = New System.Drawing.Size(312, 24)
        Me.lblTitRep.TabIndex = 52
        Me.lblTitRep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTitRep, "Reporte")
        '
        'cmbVta
        '
        Me.cmbVta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVta.Items.AddRange(New Object() {"Ventas Netas", "Iva", "Ventas Brutas", "Cancelaciones", "Cortesias y Descuentos", "Propina"})
        Me.cmbVta.Location = New System.Drawing.Point(6, 24)
        Me.cmbVta.Name = "cmbVta"
        Me.cmbVta.Size = New System.Drawing.Size(138, 21)
        Me.cmbVta.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbVta, "Ventas")
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Imprimir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(894, 28)
        Me.tbaPrincipal.TabIndex = 48
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(9, 623)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 49
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(880, 519)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbl12)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.lbl11)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.lbl10)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.lbl09)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lbl08)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.lbl07)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.lbl06)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.lbl05)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lbl04)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lbl03)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lbl02)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lbl01)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 557)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(880, 48)
        Me.GroupBox2.TabIndex = 51
        Me.GroupBox2.TabStop = False
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(800, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 16)
        Me.Label24.TabIndex = 22
        Me.Label24.Text = "Dic"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(728, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 16)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "Nov"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(656, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 16)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "Oct"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(584, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 16)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Sep"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(512, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 16)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Ago"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(440, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Jul"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(368, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 16)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Jun"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(296, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 16)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "May"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(224, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Abr"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(152, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Mar"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(80, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Feb"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ene"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(145, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 16)
        Me.Label26.TabIndex = 24
        Me.Label26.Text = "Anual"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.cmbVta)
        Me.GroupBox3.Controls.Add(Me.lblAnual)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(656, 608)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(232, 48)
        Me.GroupBox3.TabIndex = 53
        Me.GroupBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(6, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(138, 16)
        Me.Label3.TabIndex = 85
        Me.Label3.Text = "Ventas"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAud_VtaAnual
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(894, 668)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblTitRep)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_VtaAnual"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación -  Ventas Anuales"
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
