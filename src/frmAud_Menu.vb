''' <summary>
''' Ventana principal: su menú abre cada forma de auditoría.
''' </summary>
Public Class frmAud_Menu
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuPrincipal As New MainMenu
    Friend WithEvents mnuVentas As New MenuItem("&Ventas")
    Friend WithEvents mnuVtaTotDia As New MenuItem("Ventas totales por día")
    Friend WithEvents mnuFecSup As New MenuItem("Ventas por supercategoría")
    Friend WithEvents mnuFecCat As New MenuItem("Ventas por categoría")
    Friend WithEvents mnuFecSub As New MenuItem("Ventas por subcategoría")
    Friend WithEvents mnuFecPlu As New MenuItem("Ventas por plu (alto movimiento)")
    Friend WithEvents mnuCostos As New MenuItem("&Costos")
    Friend WithEvents mnuRecetario As New MenuItem("Analizar recetas")
    Friend WithEvents mnuAuditar As New MenuItem("Auditoría de costos")
    Friend WithEvents mnuSalir As New MenuItem("&Salir")

    Public Sub New()
        MyBase.New()
        mnuVentas.MenuItems.Add(mnuVtaTotDia)
        mnuVentas.MenuItems.AddRange(New MenuItem() {mnuFecSup, mnuFecCat, mnuFecSub, mnuFecPlu})
        mnuCostos.MenuItems.AddRange(New MenuItem() {mnuRecetario, mnuAuditar})
        mnuPrincipal.MenuItems.AddRange(New MenuItem() {mnuVentas, mnuCostos, mnuSalir})
        Me.Menu = mnuPrincipal
        Me.WindowState = FormWindowState.Maximized
        Me.Text = "Sistema Auditoria de Operación - " & modNombreEmpresa & " " & modAno
    End Sub

    Private Sub Abrir(ByVal frmForma As Form)
        frmForma.ShowDialog()
        frmForma.Dispose()
    End Sub

    Private Sub mnuVtaTotDia_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuVtaTotDia.Click
        Abrir(New frmAud_VtaTotDia)
    End Sub

    Private Sub mnuFecSup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFecSup.Click
        Abrir(New frmAud_FecSup)
    End Sub

    Private Sub mnuFecCat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFecCat.Click
        Abrir(New frmAud_FecCat)
    End Sub

    Private Sub mnuFecSub_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFecSub.Click
        Abrir(New frmAud_FecSub)
    End Sub

    Private Sub mnuFecPlu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFecPlu.Click
        Abrir(New frmAud_FecPlu)
    End Sub

    Private Sub mnuRecetario_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRecetario.Click
        modRepRec = 28
        modStaRep = 0
        Abrir(New frmAud_Recetario)
    End Sub

    Private Sub mnuAuditar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAuditar.Click
        Abrir(New frmAud_Auditar)
    End Sub

    Private Sub mnuSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSalir.Click
        Close()
    End Sub

End Class
