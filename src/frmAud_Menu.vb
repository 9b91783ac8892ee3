''' <summary>
''' Ventana principal: su menú abre cada forma de auditoría.
''' </summary>
Public Class frmAud_Menu
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuPrincipal As New MainMenu
    Friend WithEvents mnuVentas As New MenuItem("&Ventas")
    Friend WithEvents mnuVtaTotDia As New MenuItem("Ventas totales por día")
    Friend WithEvents mnuCostoVenta As New MenuItem("&Costo de ventas")
    Friend WithEvents mnuConsultarCostoVenta As New MenuItem("Costo de venta por mes")
    Friend WithEvents mnuAsignarCtoVta As New MenuItem("Grupos y almacenes del costo de venta")
    Friend WithEvents mnuSalir As New MenuItem("&Salir")

    Public Sub New()
        MyBase.New()
        mnuVentas.MenuItems.Add(mnuVtaTotDia)
        mnuCostoVenta.MenuItems.AddRange(New MenuItem() {mnuConsultarCostoVenta, mnuAsignarCtoVta})
        mnuPrincipal.MenuItems.AddRange(New MenuItem() {mnuVentas, mnuCostoVenta, mnuSalir})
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

    Private Sub mnuConsultarCostoVenta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuConsultarCostoVenta.Click
        Abrir(New frmAud_ConsultarCostoVenta)
    End Sub

    Private Sub mnuAsignarCtoVta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAsignarCtoVta.Click
        modStaRep = 0
        Abrir(New frmAud_AsignarCtoVta)
    End Sub

    Private Sub mnuSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSalir.Click
        Close()
    End Sub

End Class
