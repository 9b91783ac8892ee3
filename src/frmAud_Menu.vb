''' <summary>
''' Ventana principal: su menú abre cada forma de auditoría.
''' </summary>
Public Class frmAud_Menu
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuPrincipal As New MainMenu
    Friend WithEvents mnuVentas As New MenuItem("&Ventas")
    Friend WithEvents mnuVtaTotDia As New MenuItem("Ventas totales por día")
    Friend WithEvents mnuProcesos As New MenuItem("&Procesos")
    Friend WithEvents mnuManAcuDiaAnt As New MenuItem("Acumulado de días anteriores")
    Friend WithEvents mnuSalir As New MenuItem("&Salir")

    Public Sub New()
        MyBase.New()
        mnuVentas.MenuItems.Add(mnuVtaTotDia)
        mnuProcesos.MenuItems.Add(mnuManAcuDiaAnt)
        mnuPrincipal.MenuItems.AddRange(New MenuItem() {mnuVentas, mnuProcesos, mnuSalir})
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

    Private Sub mnuManAcuDiaAnt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuManAcuDiaAnt.Click
        Abrir(New frmAud_ManAcuDiaAnt)
    End Sub

    Private Sub mnuSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSalir.Click
        Close()
    End Sub

End Class
