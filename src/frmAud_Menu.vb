''' <summary>
''' Ventana principal: su menú abre cada forma de auditoría.
''' </summary>
Public Class frmAud_Menu
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuPrincipal As New MainMenu
    Friend WithEvents mnuVentas As New MenuItem("&Ventas")
    Friend WithEvents mnuVtaTotDia As New MenuItem("Ventas totales por día")
    Friend WithEvents mnuContabilidad As New MenuItem("&Contabilidad")
    Friend WithEvents mnuBalGrl As New MenuItem("Balance general")
    Friend WithEvents mnuEdoResAnu As New MenuItem("Estado de resultados anual")
    Friend WithEvents mnuCtaRes As New MenuItem("Cuenta de resultados del ejercicio")
    Friend WithEvents mnuSalir As New MenuItem("&Salir")

    Public Sub New()
        MyBase.New()
        mnuVentas.MenuItems.Add(mnuVtaTotDia)
        mnuContabilidad.MenuItems.AddRange(New MenuItem() {mnuBalGrl, mnuEdoResAnu, mnuCtaRes})
        mnuPrincipal.MenuItems.AddRange(New MenuItem() {mnuVentas, mnuContabilidad, mnuSalir})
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

    Private Sub mnuBalGrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBalGrl.Click
        Abrir(New frmAud_BalGrl)
    End Sub

    Private Sub mnuEdoResAnu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEdoResAnu.Click
        Abrir(New frmAud_EdoResAnu2)
    End Sub

    ' La forma muestra el mes de operación de la contabilidad, que sólo leen Balance y Estado de resultados.
    Private Sub mnuCtaRes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCtaRes.Click
        Dim cnnBDCnt As New SqlClient.SqlConnection(modstrcnnBDCnt)
        Dim cmdMes As New SqlClient.SqlCommand("SELECT CntPrm_MesOpe FROM CntPrm WHERE CntPrm_Cve = @Cve", cnnBDCnt)
        cmdMes.Parameters.AddWithValue("@Cve", "0001")
        Try
            cnnBDCnt.Open()
            modMesOpe = CStr(cmdMes.ExecuteScalar()).Trim
        Catch ex As Exception
            modMesOpe = ""
        Finally
            cnnBDCnt.Close()
        End Try
        modNomMes = Choose(Val(modMesOpe), "Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre")
        Abrir(New frmAud_ManCtaRes)
    End Sub

    Private Sub mnuSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSalir.Click
        Close()
    End Sub

End Class
