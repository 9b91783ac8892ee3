Partial Class frmAud_VtaAnualConc
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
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
    Friend WithEvents Anual As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents cmbLoc As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Exhibe As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grafica As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grafica2 As System.Windows.Forms.ToolBarButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_VtaAnualConc))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbLoc = New System.Windows.Forms.ComboBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Exhibe = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Grafica = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Grafica2 = New System.Windows.Forms.ToolBarButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Nombre = New GarvaNor.DataGridTextBoxColumnNoActiveCell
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
        Me.Anual = New System.Windows.Forms.DataGridTextBoxColumn
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cmbLoc)
        Me.GroupBox2.Location = New System.Drawing.Point(840, 608)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(48, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Localización")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Loc"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Localización")
        '
        'cmbLoc
        '
        Me.cmbLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoc.Items.AddRange(New Object() {"", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cmbLoc.Location = New System.Drawing.Point(8, 24)
        Me.cmbLoc.Name = "cmbLoc"
        Me.cmbLoc.Size = New System.Drawing.Size(32, 21)
        Me.cmbLoc.TabIndex = 0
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
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Exhibe, Me.ToolBarButton3, Me.Imprimir, Me.ToolBarButton4, Me.Grafica, Me.ToolBarButton5, Me.Grafica2})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(896, 28)
        Me.tbaPrincipal.TabIndex = 55
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Exhibe
        '
        Me.Exhibe.ImageIndex = 3
        Me.Exhibe.Name = "Exhibe"
        Me.Exhibe.ToolTipText = "Exhibe todo"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grafica
        '
        Me.Grafica.ImageIndex = 4
        Me.Grafica.Name = "Grafica"
        Me.Grafica.ToolTipText = "Gráfica de barras mensual"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grafica2
        '
        Me.Grafica2.ImageIndex = 5
        Me.Grafica2.Name = "Grafica2"
        Me.Grafica2.ToolTipText = "Gráfica de pastel"
        Me.Grafica2.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(880, 570)
        Me.GroupBox1.TabIndex = 57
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
        Me.grdVenta.Size = New System.Drawing.Size(864, 548)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AllowSorting = False
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Nombre, Me.Ene, Me.Feb, Me.Mar, Me.Abr, Me.May, Me.Jun, Me.Jul, Me.Ago, Me.Sep, Me.Oct, Me.Nov, Me.Dic, Me.Anual})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "Descripción"
        Me.Nombre.MappingName = "aNom"
        Me.Nombre.NullText = ""
        Me.Nombre.Width = 160
        '
        'Ene
        '
        Me.Ene.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ene.Format = "#,##0.00"
        Me.Ene.FormatInfo = Nothing
        Me.Ene.HeaderText = "Ene  ."
        Me.Ene.MappingName = "Ene"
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
        Me.Feb.MappingName = "Feb"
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
        Me.Mar.MappingName = "Mar"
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
        Me.Abr.MappingName = "Abr"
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
        Me.May.MappingName = "May"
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
        Me.Jun.MappingName = "Jun"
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
        Me.Jul.MappingName = "Jul"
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
        Me.Ago.MappingName = "Ago"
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
        Me.Sep.MappingName = "Sep"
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
        Me.Oct.MappingName = "Oct"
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
        Me.Nov.MappingName = "Nov"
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
        Me.Dic.MappingName = "Dic"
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
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 56
        Me.PicLogo.TabStop = False
        '
        'frmAud_VtaAnualConc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(896, 668)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_VtaAnualConc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación -  Ventas Anuales Concentrado"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
