Partial Class frmAud_Auditar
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

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblMp As System.Windows.Forms.Label
    Friend WithEvents lblMo As System.Windows.Forms.Label
    Friend WithEvents lblEq As System.Windows.Forms.Label
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents lblBas As System.Windows.Forms.Label
    Friend WithEvents lblAli As System.Windows.Forms.Label
    Friend WithEvents lblBeb As System.Windows.Forms.Label
    Friend WithEvents lblRec As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMarCto2 As System.Windows.Forms.Label
    Friend WithEvents lblPreVta2 As System.Windows.Forms.Label
    Friend WithEvents lblMarCto As System.Windows.Forms.Label
    Friend WithEvents lblPreVta As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLeyenda As System.Windows.Forms.Label
    Friend WithEvents lblRecVer As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblPctoMax As System.Windows.Forms.Label
    Friend WithEvents lblPctoMin As System.Windows.Forms.Label
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPlu As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTotPlus As System.Windows.Forms.Label
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_Auditar))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblTotPlus = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblRec = New System.Windows.Forms.Label()
        Me.lblBeb = New System.Windows.Forms.Label()
        Me.lblAli = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblIns = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblBas = New System.Windows.Forms.Label()
        Me.lblEq = New System.Windows.Forms.Label()
        Me.lblMo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblMp = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPlu = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblPctoMax = New System.Windows.Forms.Label()
        Me.lblPctoMin = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblMin = New System.Windows.Forms.Label()
        Me.lblMarCto2 = New System.Windows.Forms.Label()
        Me.lblPreVta2 = New System.Windows.Forms.Label()
        Me.lblMarCto = New System.Windows.Forms.Label()
        Me.lblPreVta = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblLeyenda = New System.Windows.Forms.Label()
        Me.lblRecVer = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblTotPlus)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.lblRec)
        Me.GroupBox1.Controls.Add(Me.lblBeb)
        Me.GroupBox1.Controls.Add(Me.lblAli)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lblIns)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblBas)
        Me.GroupBox1.Controls.Add(Me.lblEq)
        Me.GroupBox1.Controls.Add(Me.lblMo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblMp)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(272, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(216, 216)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(56, 192)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(144, 16)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Total plus"
        '
        'lblTotPlus
        '
        Me.lblTotPlus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotPlus.ForeColor = System.Drawing.Color.Blue
        Me.lblTotPlus.Location = New System.Drawing.Point(8, 192)
        Me.lblTotPlus.Name = "lblTotPlus"
        Me.lblTotPlus.Size = New System.Drawing.Size(40, 16)
        Me.lblTotPlus.TabIndex = 17
        Me.lblTotPlus.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblTotPlus, "Total de plus en la base de Datos de Ventas")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(56, 168)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(144, 16)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Total de recetas"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(56, 152)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(144, 16)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Recetas de bebidas"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(56, 136)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(144, 16)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Recetas de alimentos"
        '
        'lblRec
        '
        Me.lblRec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRec.ForeColor = System.Drawing.Color.Blue
        Me.lblRec.Location = New System.Drawing.Point(8, 168)
        Me.lblRec.Name = "lblRec"
        Me.lblRec.Size = New System.Drawing.Size(40, 16)
        Me.lblRec.TabIndex = 13
        Me.lblRec.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblRec, "Total de recetas en al Base de Datos")
        '
        'lblBeb
        '
        Me.lblBeb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBeb.ForeColor = System.Drawing.Color.Blue
        Me.lblBeb.Location = New System.Drawing.Point(8, 152)
        Me.lblBeb.Name = "lblBeb"
        Me.lblBeb.Size = New System.Drawing.Size(40, 16)
        Me.lblBeb.TabIndex = 12
        Me.lblBeb.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblBeb, "Total de recetas de bebidas")
        '
        'lblAli
        '
        Me.lblAli.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAli.ForeColor = System.Drawing.Color.Blue
        Me.lblAli.Location = New System.Drawing.Point(8, 136)
        Me.lblAli.Name = "lblAli"
        Me.lblAli.Size = New System.Drawing.Size(40, 16)
        Me.lblAli.TabIndex = 11
        Me.lblAli.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblAli, "Total de recetas de alimentos")
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(56, 88)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(144, 16)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Total de insumos"
        '
        'lblIns
        '
        Me.lblIns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIns.ForeColor = System.Drawing.Color.Blue
        Me.lblIns.Location = New System.Drawing.Point(8, 88)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(40, 16)
        Me.lblIns.TabIndex = 9
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblIns, "Total de insumos en la Base de Datos")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(56, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(144, 16)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Básicos"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(56, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Insumos de equipo"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(56, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Insumos de mano de obra"
        '
        'lblBas
        '
        Me.lblBas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBas.ForeColor = System.Drawing.Color.Blue
        Me.lblBas.Location = New System.Drawing.Point(8, 112)
        Me.lblBas.Name = "lblBas"
        Me.lblBas.Size = New System.Drawing.Size(40, 16)
        Me.lblBas.TabIndex = 5
        Me.lblBas.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblBas, "Total de recetas de básicos en la Base de Datos")
        '
        'lblEq
        '
        Me.lblEq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEq.ForeColor = System.Drawing.Color.Blue
        Me.lblEq.Location = New System.Drawing.Point(8, 72)
        Me.lblEq.Name = "lblEq"
        Me.lblEq.Size = New System.Drawing.Size(40, 16)
        Me.lblEq.TabIndex = 4
        Me.lblEq.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblEq, "Total de insumos de equipo")
        '
        'lblMo
        '
        Me.lblMo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMo.ForeColor = System.Drawing.Color.Blue
        Me.lblMo.Location = New System.Drawing.Point(8, 56)
        Me.lblMo.Name = "lblMo"
        Me.lblMo.Size = New System.Drawing.Size(40, 16)
        Me.lblMo.TabIndex = 3
        Me.lblMo.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblMo, "Total de insumos de mano de obra")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(56, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Insumos de materia prima"
        '
        'lblMp
        '
        Me.lblMp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMp.ForeColor = System.Drawing.Color.Blue
        Me.lblMp.Location = New System.Drawing.Point(8, 40)
        Me.lblMp.Name = "lblMp"
        Me.lblMp.Size = New System.Drawing.Size(40, 16)
        Me.lblMp.TabIndex = 1
        Me.lblMp.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblMp, "Total de insumos de materia prima")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "INFORMACION GENERAL"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 304)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 48
        Me.PicLogo.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lblPlu)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.lblPctoMax)
        Me.GroupBox2.Controls.Add(Me.lblPctoMin)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lblMax)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblMin)
        Me.GroupBox2.Controls.Add(Me.lblMarCto2)
        Me.GroupBox2.Controls.Add(Me.lblPreVta2)
        Me.GroupBox2.Controls.Add(Me.lblMarCto)
        Me.GroupBox2.Controls.Add(Me.lblPreVta)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(264, 120)
        Me.GroupBox2.TabIndex = 50
        Me.GroupBox2.TabStop = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(48, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(176, 16)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Plus que no tienen receta"
        '
        'lblPlu
        '
        Me.lblPlu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlu.ForeColor = System.Drawing.Color.Red
        Me.lblPlu.Location = New System.Drawing.Point(8, 96)
        Me.lblPlu.Name = "lblPlu"
        Me.lblPlu.Size = New System.Drawing.Size(32, 16)
        Me.lblPlu.TabIndex = 49
        Me.lblPlu.Text = "0000"
        Me.lblPlu.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPlu, "Número de plus de venta que no tienen receta")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(240, 72)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 16)
        Me.Label18.TabIndex = 48
        Me.Label18.Text = "%"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(240, 56)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 16)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "%"
        '
        'lblPctoMax
        '
        Me.lblPctoMax.ForeColor = System.Drawing.Color.Red
        Me.lblPctoMax.Location = New System.Drawing.Point(216, 72)
        Me.lblPctoMax.Name = "lblPctoMax"
        Me.lblPctoMax.Size = New System.Drawing.Size(24, 16)
        Me.lblPctoMax.TabIndex = 46
        Me.lblPctoMax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPctoMin
        '
        Me.lblPctoMin.ForeColor = System.Drawing.Color.Red
        Me.lblPctoMin.Location = New System.Drawing.Point(216, 56)
        Me.lblPctoMin.Name = "lblPctoMin"
        Me.lblPctoMin.Size = New System.Drawing.Size(24, 16)
        Me.lblPctoMin.TabIndex = 45
        Me.lblPctoMin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(48, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(176, 16)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "Recetas con % de costo mayor a"
        '
        'lblMax
        '
        Me.lblMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMax.ForeColor = System.Drawing.Color.Red
        Me.lblMax.Location = New System.Drawing.Point(8, 72)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(32, 16)
        Me.lblMax.TabIndex = 43
        Me.lblMax.Text = "0000"
        Me.lblMax.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblMax, "Número de recetas que su porcentaje de costo es mayor al máximo establecido")
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(48, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 16)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Recetas con % de costo menor a "
        '
        'lblMin
        '
        Me.lblMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMin.ForeColor = System.Drawing.Color.Red
        Me.lblMin.Location = New System.Drawing.Point(8, 56)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(32, 16)
        Me.lblMin.TabIndex = 41
        Me.lblMin.Text = "0000"
        Me.lblMin.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblMin, "Número de recetas que su porcentaje de costo es menor al mínimo establecido")
        '
        'lblMarCto2
        '
        Me.lblMarCto2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarCto2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarCto2.Location = New System.Drawing.Point(48, 32)
        Me.lblMarCto2.Name = "lblMarCto2"
        Me.lblMarCto2.Size = New System.Drawing.Size(152, 16)
        Me.lblMarCto2.TabIndex = 40
        Me.lblMarCto2.Text = "Recetas sin márgen de costo"
        '
        'lblPreVta2
        '
        Me.lblPreVta2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreVta2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPreVta2.Location = New System.Drawing.Point(48, 16)
        Me.lblPreVta2.Name = "lblPreVta2"
        Me.lblPreVta2.Size = New System.Drawing.Size(144, 16)
        Me.lblPreVta2.TabIndex = 39
        Me.lblPreVta2.Text = "Recetas sin precio de venta"
        '
        'lblMarCto
        '
        Me.lblMarCto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMarCto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarCto.ForeColor = System.Drawing.Color.Red
        Me.lblMarCto.Location = New System.Drawing.Point(8, 32)
        Me.lblMarCto.Name = "lblMarCto"
        Me.lblMarCto.Size = New System.Drawing.Size(32, 16)
        Me.lblMarCto.TabIndex = 36
        Me.lblMarCto.Text = "0000"
        Me.lblMarCto.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblMarCto, "Número de recetas que no tienen asignado porcentaje de costo")
        '
        'lblPreVta
        '
        Me.lblPreVta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPreVta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreVta.ForeColor = System.Drawing.Color.Red
        Me.lblPreVta.Location = New System.Drawing.Point(8, 16)
        Me.lblPreVta.Name = "lblPreVta"
        Me.lblPreVta.Size = New System.Drawing.Size(32, 16)
        Me.lblPreVta.TabIndex = 35
        Me.lblPreVta.Text = "0000"
        Me.lblPreVta.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPreVta, "Número de recetas que no tienen asignado precio de venta")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblLeyenda)
        Me.GroupBox3.Controls.Add(Me.lblRecVer)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(264, 56)
        Me.GroupBox3.TabIndex = 51
        Me.GroupBox3.TabStop = False
        '
        'lblLeyenda
        '
        Me.lblLeyenda.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeyenda.ForeColor = System.Drawing.Color.Blue
        Me.lblLeyenda.Location = New System.Drawing.Point(16, 32)
        Me.lblLeyenda.Name = "lblLeyenda"
        Me.lblLeyenda.Size = New System.Drawing.Size(240, 16)
        Me.lblLeyenda.TabIndex = 28
        Me.lblLeyenda.Text = "Que su porcentaje de costo es mayor que el ideal"
        Me.lblLeyenda.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRecVer
        '
        Me.lblRecVer.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecVer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecVer.ForeColor = System.Drawing.Color.Red
        Me.lblRecVer.Location = New System.Drawing.Point(8, 16)
        Me.lblRecVer.Name = "lblRecVer"
        Me.lblRecVer.Size = New System.Drawing.Size(248, 16)
        Me.lblRecVer.TabIndex = 27
        Me.lblRecVer.Text = "Se detectaron 0000 Recetas"
        Me.lblRecVer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.ErrorImage = Nothing
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 192)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 103
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Corregir todas las observaciones, es importante para controlar su costo.")
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(64, 240)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(352, 16)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "Corregir las observaciones, es importante para controlar su costo"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(256, 200)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 105
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Interfase con Base de Datos de ventas")
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.Imprimir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(510, 28)
        Me.tbaPrincipal.TabIndex = 106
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
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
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
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox3)
        Me.GroupBox4.Controls.Add(Me.GroupBox1)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Controls.Add(Me.PictureBox2)
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(496, 264)
        Me.GroupBox4.TabIndex = 107
        Me.GroupBox4.TabStop = False
        '
        'frmAud_Auditar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(510, 340)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_Auditar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación - Auditoría de Costos"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
