<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAud_AsignarCtoVta
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_AsignarCtoVta))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Insertar = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblRegGpo = New System.Windows.Forms.Label
        Me.lblRegAlm = New System.Windows.Forms.Label
        Me.btnTodGpo = New System.Windows.Forms.Button
        Me.chkAsiG = New System.Windows.Forms.CheckBox
        Me.btnTodAlm = New System.Windows.Forms.Button
        Me.chkAsiA = New System.Windows.Forms.CheckBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdGpo = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.CveG = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.DesG = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.CvG = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdAlm = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.CveA = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.DesA = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.CvA = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CtoVta = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.xDesc = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        Me.xCve = New GarvaNor.DataGridTextBoxColumnNoActiveCell
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdAlm, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(892, 28)
        Me.tbaPrincipal.TabIndex = 64
        '
        'ExhibeTodo
        '
        Me.ExhibeTodo.ImageIndex = 10
        Me.ExhibeTodo.Name = "ExhibeTodo"
        Me.ExhibeTodo.ToolTipText = "Consultar Grupos"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Insertar
        '
        Me.Insertar.ImageIndex = 9
        Me.Insertar.Name = "Insertar"
        Me.Insertar.ToolTipText = "Consultar Almacenes"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "{TEXT0.ICO")
        Me.imlToolBar.Images.SetKeyName(5, "preview.bmp")
        Me.imlToolBar.Images.SetKeyName(6, "application2.gif")
        Me.imlToolBar.Images.SetKeyName(7, "Access_022.ico")
        Me.imlToolBar.Images.SetKeyName(8, "Dialog.gif")
        Me.imlToolBar.Images.SetKeyName(9, "listview.gif")
        Me.imlToolBar.Images.SetKeyName(10, "MOVE.ICO")
        Me.imlToolBar.Images.SetKeyName(11, "TABLE.ICO")
        '
        'lblRegGpo
        '
        Me.lblRegGpo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegGpo.Location = New System.Drawing.Point(297, 632)
        Me.lblRegGpo.Name = "lblRegGpo"
        Me.lblRegGpo.Size = New System.Drawing.Size(45, 17)
        Me.lblRegGpo.TabIndex = 68
        Me.lblRegGpo.Text = "9999"
        Me.lblRegGpo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblRegGpo, "Total registros")
        '
        'lblRegAlm
        '
        Me.lblRegAlm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegAlm.Location = New System.Drawing.Point(735, 632)
        Me.lblRegAlm.Name = "lblRegAlm"
        Me.lblRegAlm.Size = New System.Drawing.Size(45, 17)
        Me.lblRegAlm.TabIndex = 69
        Me.lblRegAlm.Text = "9999"
        Me.lblRegAlm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblRegAlm, "Total registros")
        '
        'btnTodGpo
        '
        Me.btnTodGpo.Image = CType(resources.GetObject("btnTodGpo.Image"), System.Drawing.Image)
        Me.btnTodGpo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTodGpo.Location = New System.Drawing.Point(369, 632)
        Me.btnTodGpo.Name = "btnTodGpo"
        Me.btnTodGpo.Size = New System.Drawing.Size(79, 24)
        Me.btnTodGpo.TabIndex = 71
        Me.btnTodGpo.Text = "Actualizar"
        Me.btnTodGpo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnTodGpo, "Asignar todos los grupos")
        Me.btnTodGpo.UseVisualStyleBackColor = True
        '
        'chkAsiG
        '
        Me.chkAsiG.AutoSize = True
        Me.chkAsiG.Location = New System.Drawing.Point(348, 632)
        Me.chkAsiG.Name = "chkAsiG"
        Me.chkAsiG.Size = New System.Drawing.Size(15, 14)
        Me.chkAsiG.TabIndex = 73
        Me.ToolTip1.SetToolTip(Me.chkAsiG, "Asignar todos los grupos")
        Me.chkAsiG.UseVisualStyleBackColor = True
        '
        'btnTodAlm
        '
        Me.btnTodAlm.Image = CType(resources.GetObject("btnTodAlm.Image"), System.Drawing.Image)
        Me.btnTodAlm.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTodAlm.Location = New System.Drawing.Point(807, 632)
        Me.btnTodAlm.Name = "btnTodAlm"
        Me.btnTodAlm.Size = New System.Drawing.Size(82, 24)
        Me.btnTodAlm.TabIndex = 74
        Me.btnTodAlm.Text = "Actualizar"
        Me.btnTodAlm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnTodAlm, "Asignar todos los almacenes")
        Me.btnTodAlm.UseVisualStyleBackColor = True
        '
        'chkAsiA
        '
        Me.chkAsiA.AutoSize = True
        Me.chkAsiA.Location = New System.Drawing.Point(786, 632)
        Me.chkAsiA.Name = "chkAsiA"
        Me.chkAsiA.Size = New System.Drawing.Size(15, 14)
        Me.chkAsiA.TabIndex = 75
        Me.ToolTip1.SetToolTip(Me.chkAsiA, "Asignar todos los almacenes")
        Me.chkAsiA.UseVisualStyleBackColor = True
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(14, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 65
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdGpo)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 586)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdGpo
        '
        Me.grdGpo.CaptionForeColor = System.Drawing.Color.White
        Me.grdGpo.CaptionText = "GRUPOS"
        Me.grdGpo.DataMember = ""
        Me.grdGpo.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdGpo.Location = New System.Drawing.Point(6, 19)
        Me.grdGpo.Name = "grdGpo"
        Me.grdGpo.ReadOnly = True
        Me.grdGpo.Size = New System.Drawing.Size(428, 561)
        Me.grdGpo.TabIndex = 58
        Me.grdGpo.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdGpo
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CveG, Me.DesG, Me.CvG})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdGpo"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'CveG
        '
        Me.CveG.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CveG.Format = ""
        Me.CveG.FormatInfo = Nothing
        Me.CveG.HeaderText = "Gpo"
        Me.CveG.MappingName = "aCve"
        Me.CveG.NullText = ""
        Me.CveG.ReadOnly = True
        Me.CveG.Width = 40
        '
        'DesG
        '
        Me.DesG.Format = ""
        Me.DesG.FormatInfo = Nothing
        Me.DesG.HeaderText = "   Descripción"
        Me.DesG.MappingName = "aDes"
        Me.DesG.NullText = ""
        Me.DesG.ReadOnly = True
        Me.DesG.Width = 302
        '
        'CvG
        '
        Me.CvG.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CvG.Format = ""
        Me.CvG.FormatInfo = Nothing
        Me.CvG.HeaderText = "CV"
        Me.CvG.MappingName = "aScv"
        Me.CvG.NullText = ""
        Me.CvG.ReadOnly = True
        Me.CvG.Width = 30
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdAlm)
        Me.GroupBox3.Location = New System.Drawing.Point(454, 32)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(435, 586)
        Me.GroupBox3.TabIndex = 67
        Me.GroupBox3.TabStop = False
        '
        'grdAlm
        '
        Me.grdAlm.CaptionForeColor = System.Drawing.Color.White
        Me.grdAlm.CaptionText = "ALMACENES"
        Me.grdAlm.DataMember = ""
        Me.grdAlm.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdAlm.Location = New System.Drawing.Point(6, 19)
        Me.grdAlm.Name = "grdAlm"
        Me.grdAlm.ReadOnly = True
        Me.grdAlm.Size = New System.Drawing.Size(423, 561)
        Me.grdAlm.TabIndex = 0
        Me.grdAlm.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdAlm
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CveA, Me.DesA, Me.CvA})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "grdAlm"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'CveA
        '
        Me.CveA.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CveA.Format = ""
        Me.CveA.FormatInfo = Nothing
        Me.CveA.HeaderText = "Alm"
        Me.CveA.MappingName = "aCve"
        Me.CveA.NullText = ""
        Me.CveA.ReadOnly = True
        Me.CveA.Width = 40
        '
        'DesA
        '
        Me.DesA.Format = ""
        Me.DesA.FormatInfo = Nothing
        Me.DesA.HeaderText = "   Descripción"
        Me.DesA.MappingName = "aDes"
        Me.DesA.NullText = ""
        Me.DesA.ReadOnly = True
        Me.DesA.Width = 297
        '
        'CvA
        '
        Me.CvA.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CvA.Format = ""
        Me.CvA.FormatInfo = Nothing
        Me.CvA.HeaderText = "CV"
        Me.CvA.MappingName = "aScv"
        Me.CvA.NullText = ""
        Me.CvA.ReadOnly = True
        Me.CvA.Width = 30
        '
        'CtoVta
        '
        Me.CtoVta.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CtoVta.Format = ""
        Me.CtoVta.FormatInfo = Nothing
        Me.CtoVta.HeaderText = "CV"
        Me.CtoVta.MappingName = "aScv"
        Me.CtoVta.NullText = ""
        Me.CtoVta.Width = 30
        '
        'xDesc
        '
        Me.xDesc.Format = ""
        Me.xDesc.FormatInfo = Nothing
        Me.xDesc.HeaderText = "           Descripción"
        Me.xDesc.MappingName = "aDes"
        Me.xDesc.NullText = ""
        Me.xDesc.ReadOnly = True
        Me.xDesc.Width = 250
        '
        'xCve
        '
        Me.xCve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.xCve.Format = ""
        Me.xCve.FormatInfo = Nothing
        Me.xCve.HeaderText = "Clave"
        Me.xCve.MappingName = "aCve"
        Me.xCve.NullText = ""
        Me.xCve.ReadOnly = True
        Me.xCve.Width = 40
        '
        'frmAud_AsignarCtoVta
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(892, 668)
        Me.Controls.Add(Me.chkAsiA)
        Me.Controls.Add(Me.btnTodAlm)
        Me.Controls.Add(Me.chkAsiG)
        Me.Controls.Add(Me.btnTodGpo)
        Me.Controls.Add(Me.lblRegAlm)
        Me.Controls.Add(Me.lblRegGpo)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_AsignarCtoVta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación - Asignar para Costo de Venta"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdAlm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ConGpo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ConAlm As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Clave As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRegGpo As System.Windows.Forms.Label
    Friend WithEvents lblRegAlm As System.Windows.Forms.Label
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents CtoVta As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xDesc As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xCve As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdGpo As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents CveG As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesG As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CvG As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdAlm As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents CveA As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesA As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CvA As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents btnTodGpo As System.Windows.Forms.Button
    Friend WithEvents chkAsiG As System.Windows.Forms.CheckBox
    Friend WithEvents btnTodAlm As System.Windows.Forms.Button
    Friend WithEvents chkAsiA As System.Windows.Forms.CheckBox
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
End Class
