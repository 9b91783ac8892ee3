Option Strict Off
Option Explicit On
Partial Public Class frmAud_ManCtaRes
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

    Friend WithEvents cmnuCatCta As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTip As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConTipPol As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents btbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Limpiar As System.Windows.Forms.ToolBarButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDes1 As System.Windows.Forms.Label
    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAud_ManCtaRes))
        Me.cmnuCatCta = New System.Windows.Forms.ContextMenu
        Me.mnuConCatCta = New System.Windows.Forms.MenuItem
        Me.cmnuTip = New System.Windows.Forms.ContextMenu
        Me.cmnuConTipPol = New System.Windows.Forms.MenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.Limpiar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCc2 = New System.Windows.Forms.TextBox
        Me.txtCc1 = New System.Windows.Forms.TextBox
        Me.lblDes1 = New System.Windows.Forms.Label
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmnuCatCta
        '
        Me.cmnuCatCta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCatCta})
        '
        'mnuConCatCta
        '
        Me.mnuConCatCta.Index = 0
        Me.mnuConCatCta.Text = "&Consultar catálogo de cuentas"
        '
        'cmnuTip
        '
        Me.cmnuTip.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConTipPol})
        '
        'cmnuConTipPol
        '
        Me.cmnuConTipPol.Index = 0
        Me.cmnuConTipPol.Text = "&Consultar pólizas"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 2
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar "
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(216, 152)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 63
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'btbaSep1
        '
        Me.btbaSep1.Name = "btbaSep1"
        Me.btbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.ToolBarButton12, Me.Limpiar, Me.ToolBarButton3, Me.Grabar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(550, 28)
        Me.tbaPrincipal.TabIndex = 57
        '
        'Limpiar
        '
        Me.Limpiar.ImageIndex = 3
        Me.Limpiar.Name = "Limpiar"
        Me.Limpiar.ToolTipText = "Limpiar registro"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        '
        'txtCc2
        '
        Me.txtCc2.Location = New System.Drawing.Point(64, 48)
        Me.txtCc2.MaxLength = 4
        Me.txtCc2.Name = "txtCc2"
        Me.txtCc2.Size = New System.Drawing.Size(32, 20)
        Me.txtCc2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCc2, "SubCuenta")
        '
        'txtCc1
        '
        Me.txtCc1.ContextMenu = Me.cmnuCatCta
        Me.txtCc1.Location = New System.Drawing.Point(32, 48)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Mayor.  Clic derecho para consultar catálogo.")
        '
        'lblDes1
        '
        Me.lblDes1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDes1.Location = New System.Drawing.Point(96, 48)
        Me.lblDes1.Name = "lblDes1"
        Me.lblDes1.Size = New System.Drawing.Size(408, 20)
        Me.lblDes1.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.lblDes1, "Nombre de la cuenta de resutado del ejercicio")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 144)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 70
        Me.PicLogo.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(96, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(408, 16)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "Descripción "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(32, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Cuenta"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblDes1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtCc1)
        Me.GroupBox1.Controls.Add(Me.txtCc2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(536, 96)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'frmAud_ManCtaRes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(550, 180)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAud_ManCtaRes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Auditoria de Operación - Definir Cuenta de Resultado del Ejercicio"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
