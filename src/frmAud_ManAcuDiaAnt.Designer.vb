Partial Class frmAud_ManAcuDiaAnt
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

    ' dtpFecha1, dtpFecha2, PBar2, lblAcuDia, lblFecMsg, lblAvance (frmAud_ManAcuDiaAnt.2.vb) and
    ' tbaPrincipal, lblNumLoc, lblNomLoc, lblTitLoc, lblFec1, lblFec2, lblDias (frmAud_ManAcuDiaAnt.5.vb)
    ' are declared in the pieces; they are created here.
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Acumular As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Instalar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Concentrados As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbLoc As System.Windows.Forms.ComboBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_ManAcuDiaAnt))
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Acumular = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.Instalar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Concentrados = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblTitLoc = New System.Windows.Forms.Label
        Me.lblNumLoc = New System.Windows.Forms.Label
        Me.lblNomLoc = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblFec1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblFec2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblDias = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpFecha1 = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.dtpFecha2 = New System.Windows.Forms.DateTimePicker
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbLoc = New System.Windows.Forms.ComboBox
        Me.lblAcuDia = New System.Windows.Forms.Label
        Me.lblFecMsg = New System.Windows.Forms.Label
        Me.lblAvance = New System.Windows.Forms.Label
        Me.PBar2 = New System.Windows.Forms.ProgressBar
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Acumular, Me.ToolBarButton3, Me.Instalar, Me.ToolBarButton4, Me.Concentrados})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(560, 28)
        Me.tbaPrincipal.TabIndex = 0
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
        'Acumular
        '
        Me.Acumular.ImageIndex = 0
        Me.Acumular.Name = "Acumular"
        Me.Acumular.ToolTipText = "Acumular la venta de los días"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Instalar
        '
        Me.Instalar.ImageIndex = 1
        Me.Instalar.Name = "Instalar"
        Me.Instalar.ToolTipText = "Instalar los respaldos de los días"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Concentrados
        '
        Me.Concentrados.ImageIndex = 2
        Me.Concentrados.Name = "Concentrados"
        Me.Concentrados.ToolTipText = "Calcular los indicadores anuales"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblTitLoc)
        Me.GroupBox1.Controls.Add(Me.lblNumLoc)
        Me.GroupBox1.Controls.Add(Me.lblNomLoc)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(544, 44)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'lblTitLoc
        '
        Me.lblTitLoc.Location = New System.Drawing.Point(8, 18)
        Me.lblTitLoc.Name = "lblTitLoc"
        Me.lblTitLoc.Size = New System.Drawing.Size(80, 16)
        Me.lblTitLoc.TabIndex = 0
        Me.lblTitLoc.Text = "Localización:"
        Me.lblTitLoc.Visible = False
        '
        'lblNumLoc
        '
        Me.lblNumLoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumLoc.Location = New System.Drawing.Point(96, 16)
        Me.lblNumLoc.Name = "lblNumLoc"
        Me.lblNumLoc.Size = New System.Drawing.Size(40, 20)
        Me.lblNumLoc.TabIndex = 1
        Me.lblNumLoc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNomLoc
        '
        Me.lblNomLoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomLoc.Location = New System.Drawing.Point(144, 16)
        Me.lblNomLoc.Name = "lblNomLoc"
        Me.lblNomLoc.Size = New System.Drawing.Size(392, 20)
        Me.lblNomLoc.TabIndex = 2
        Me.lblNomLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblFec1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblFec2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 84)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(544, 48)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Venta acumulada"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Del"
        '
        'lblFec1
        '
        Me.lblFec1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFec1.Location = New System.Drawing.Point(40, 20)
        Me.lblFec1.Name = "lblFec1"
        Me.lblFec1.Size = New System.Drawing.Size(88, 20)
        Me.lblFec1.TabIndex = 1
        Me.lblFec1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFec1, "Primer día acumulado")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(144, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Al"
        '
        'lblFec2
        '
        Me.lblFec2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFec2.Location = New System.Drawing.Point(168, 20)
        Me.lblFec2.Name = "lblFec2"
        Me.lblFec2.Size = New System.Drawing.Size(88, 20)
        Me.lblFec2.TabIndex = 3
        Me.lblFec2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFec2, "Último día acumulado")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(280, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Días"
        '
        'lblDias
        '
        Me.lblDias.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDias.Location = New System.Drawing.Point(320, 20)
        Me.lblDias.Name = "lblDias"
        Me.lblDias.Size = New System.Drawing.Size(56, 20)
        Me.lblDias.TabIndex = 5
        Me.lblDias.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDias, "Número de días acumulados")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.dtpFecha1)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.dtpFecha2)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(300, 52)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Días a procesar"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Del"
        '
        'dtpFecha1
        '
        Me.dtpFecha1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFecha1.Location = New System.Drawing.Point(40, 20)
        Me.dtpFecha1.Name = "dtpFecha1"
        Me.dtpFecha1.Size = New System.Drawing.Size(96, 20)
        Me.dtpFecha1.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(152, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Al"
        '
        'dtpFecha2
        '
        Me.dtpFecha2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFecha2.Location = New System.Drawing.Point(176, 20)
        Me.dtpFecha2.Name = "dtpFecha2"
        Me.dtpFecha2.Size = New System.Drawing.Size(96, 20)
        Me.dtpFecha2.TabIndex = 3
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.cmbLoc)
        Me.GroupBox4.Location = New System.Drawing.Point(316, 136)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(236, 52)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Indicadores anuales"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Localización"
        '
        'cmbLoc
        '
        Me.cmbLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoc.Items.AddRange(New Object() {"", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cmbLoc.Location = New System.Drawing.Point(96, 20)
        Me.cmbLoc.Name = "cmbLoc"
        Me.cmbLoc.Size = New System.Drawing.Size(56, 21)
        Me.cmbLoc.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbLoc, "En blanco: todas las localizaciones")
        '
        'lblAcuDia
        '
        Me.lblAcuDia.Location = New System.Drawing.Point(8, 200)
        Me.lblAcuDia.Name = "lblAcuDia"
        Me.lblAcuDia.Size = New System.Drawing.Size(100, 16)
        Me.lblAcuDia.TabIndex = 5
        Me.lblAcuDia.Text = "Procesando el día"
        Me.lblAcuDia.Visible = False
        '
        'lblFecMsg
        '
        Me.lblFecMsg.Location = New System.Drawing.Point(112, 200)
        Me.lblFecMsg.Name = "lblFecMsg"
        Me.lblFecMsg.Size = New System.Drawing.Size(88, 16)
        Me.lblFecMsg.TabIndex = 6
        Me.lblFecMsg.Visible = False
        '
        'lblAvance
        '
        Me.lblAvance.Location = New System.Drawing.Point(480, 200)
        Me.lblAvance.Name = "lblAvance"
        Me.lblAvance.Size = New System.Drawing.Size(72, 16)
        Me.lblAvance.TabIndex = 7
        Me.lblAvance.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAvance.Visible = False
        '
        'PBar2
        '
        Me.PBar2.Location = New System.Drawing.Point(8, 220)
        Me.PBar2.Name = "PBar2"
        Me.PBar2.Size = New System.Drawing.Size(544, 16)
        Me.PBar2.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar2.TabIndex = 8
        Me.PBar2.Visible = False
        Me.ToolTip1.SetToolTip(Me.PBar2, "Avance de los días")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 248)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(560, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 9
        Me.PBar1.Visible = False
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        '
        'frmAud_ManAcuDiaAnt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(560, 264)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.PBar2)
        Me.Controls.Add(Me.lblAvance)
        Me.Controls.Add(Me.lblFecMsg)
        Me.Controls.Add(Me.lblAcuDia)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_ManAcuDiaAnt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Ventas - Acumulado de Días Anteriores"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
