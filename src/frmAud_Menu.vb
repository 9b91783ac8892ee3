''' <summary>
''' Ventana principal: su menú abre cada forma de auditoría.
''' </summary>
Public Class frmAud_Menu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each item is a WithEvents field, so a Handles clause below binds its Click; the constructor
    ''' only links them into a tree.
    ''' </summary>
    Friend WithEvents mnuPrincipal As New MainMenu
    Friend WithEvents mnuVentas As New MenuItem("&Ventas")
    Friend WithEvents mnuVtaTotDia As New MenuItem("Ventas totales por día")
    Friend WithEvents mnuFecSup As New MenuItem("Ventas por supercategoría")
    Friend WithEvents mnuFecCat As New MenuItem("Ventas por categoría")
    Friend WithEvents mnuFecSub As New MenuItem("Ventas por subcategoría")
    Friend WithEvents mnuFecPlu As New MenuItem("Ventas por plu (alto movimiento)")
    Friend WithEvents mnuVtaAnual As New MenuItem("Ventas anuales por día y mes")
    Friend WithEvents mnuVtaAnualConc As New MenuItem("Indicadores anuales concentrados")
    Friend WithEvents mnuInvCom As New MenuItem("&Inventarios y compras")
    Friend WithEvents mnuInvFisAnu As New MenuItem("Inventario físico anual")
    Friend WithEvents mnuEntAnu As New MenuItem("Entradas anuales")
    Friend WithEvents mnuSalAnu As New MenuItem("Salidas anuales")
    Friend WithEvents mnuTraAnu As New MenuItem("Traspasos anuales")
    Friend WithEvents mnuMovAnu As New MenuItem("Movimiento anual de almacenes")
    Friend WithEvents mnuComSug As New MenuItem("Compra sugerida")
    Friend WithEvents mnuComIns As New MenuItem("Compra anual por insumo")
    Friend WithEvents mnuComPrv As New MenuItem("Compra anual por proveedor")
    Friend WithEvents mnuComGpo As New MenuItem("Compra anual por grupo")
    Friend WithEvents mnuComTip As New MenuItem("Compra anual por tipo")
    Friend WithEvents mnuCostos As New MenuItem("&Costos")
    Friend WithEvents mnuRecetario As New MenuItem("Analizar recetas")
    Friend WithEvents mnuAuditar As New MenuItem("Auditoría de costos")
    Friend WithEvents mnuCostoVenta As New MenuItem("Cos&to de ventas")
    Friend WithEvents mnuConsultarCostoVenta As New MenuItem("Costo de venta por mes")
    Friend WithEvents mnuAsignarCtoVta As New MenuItem("Grupos y almacenes del costo de venta")
    Friend WithEvents mnuProcesos As New MenuItem("&Procesos")
    Friend WithEvents mnuManAcuDiaAnt As New MenuItem("Acumulado de días anteriores")
    Friend WithEvents mnuContabilidad As New MenuItem("&Contabilidad")
    Friend WithEvents mnuBalGrl As New MenuItem("Balance general")
    Friend WithEvents mnuEdoResAnu As New MenuItem("Estado de resultados anual")
    Friend WithEvents mnuCtaRes As New MenuItem("Cuenta de resultados del ejercicio")
    Friend WithEvents mnuSalir As New MenuItem("&Salir")

    ''' <summary>
    ''' Submenus are filled before the top-level items are added to mnuPrincipal. Items appear in
    ''' the order of the Add and AddRange calls, so under Ventas the daily totals come first, then
    ''' the four by-date reports, then the two annual ones.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mnuVentas.MenuItems.Add(mnuVtaTotDia)
        mnuProcesos.MenuItems.Add(mnuManAcuDiaAnt)
        mnuVentas.MenuItems.AddRange(New MenuItem() {mnuFecSup, mnuFecCat, mnuFecSub, mnuFecPlu})
        mnuVentas.MenuItems.AddRange(New MenuItem() {mnuVtaAnual, mnuVtaAnualConc})
        ' The "-" caption makes a separator line between the inventory items and the purchase
        ' items; it has no field or handler.
        mnuInvCom.MenuItems.AddRange(New MenuItem() {mnuInvFisAnu, mnuEntAnu, mnuSalAnu, mnuTraAnu, mnuMovAnu, New MenuItem("-"), mnuComSug, mnuComIns, mnuComPrv, mnuComGpo, mnuComTip})
        mnuCostos.MenuItems.AddRange(New MenuItem() {mnuRecetario, mnuAuditar})
        mnuContabilidad.MenuItems.AddRange(New MenuItem() {mnuBalGrl, mnuEdoResAnu, mnuCtaRes})
        mnuCostoVenta.MenuItems.AddRange(New MenuItem() {mnuConsultarCostoVenta, mnuAsignarCtoVta})
        mnuPrincipal.MenuItems.AddRange(New MenuItem() {mnuVentas, mnuInvCom, mnuCostos, mnuCostoVenta, mnuProcesos, mnuContabilidad, mnuSalir})
        ' The form shows no menu until the finished tree is assigned here.
        Me.Menu = mnuPrincipal
        Me.WindowState = FormWindowState.Maximized
        ' The title uses modNombreEmpresa and modAno as they are when this form is built; later
        ' changes to them are not shown.
        Me.Text = "Sistema Auditoria de Operación - " & modNombreEmpresa & " " & modAno
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the child form closes, so only one audit form is open at a time. A
    ''' modally shown form is not disposed when it closes, so Dispose releases it here. Every
    ''' handler passes a new instance, so each opening starts with fresh controls.
    ''' </summary>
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

    Private Sub mnuVtaAnual_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuVtaAnual.Click
        Abrir(New frmAud_VtaAnual)
    End Sub

    Private Sub mnuVtaAnualConc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuVtaAnualConc.Click
        Abrir(New frmAud_VtaAnualConc)
    End Sub

    ''' <summary>Inventarios y compras anuales: el reporte (modRep) elige el contenido de la forma.</summary>
    Private Sub AbrirAnual(ByVal frmForma As Form, ByVal intRep As Integer)
        ' The form is created as the argument before this method runs, so its constructor sees the
        ' values from the previous opening. These assignments take effect only for code that runs
        ' from Load onward, during ShowDialog.
        modRep = intRep
        ' Reset on every opening so a value left by an earlier form does not carry over.
        modStaRep = 0
        modTip = 5          ' cmbTip en "Todos"
        modDias = "30"      ' días de la compra sugerida
        modFechas = ""      ' la ventana de reportes los lee en el 45 (RangoFechas, Categoria)
        ' Cleared so a title from an earlier report is not reused.
        modTit = ""
        Abrir(frmForma)
    End Sub

    ''' <summary>
    ''' frmAud_ConsultaAnualIns2 serves reports 61, 37, 40, 44 and 45. frmAud_ConsultarAnualIns
    ''' serves 28, 79, 86, 31 and 32.
    ''' </summary>
    Private Sub mnuInvFisAnu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuInvFisAnu.Click
        AbrirAnual(New frmAud_ConsultaAnualIns2, 61)
    End Sub

    Private Sub mnuEntAnu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEntAnu.Click
        AbrirAnual(New frmAud_ConsultaAnualIns2, 37)
    End Sub

    Private Sub mnuSalAnu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSalAnu.Click
        AbrirAnual(New frmAud_ConsultaAnualIns2, 40)
    End Sub

    Private Sub mnuTraAnu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTraAnu.Click
        AbrirAnual(New frmAud_ConsultaAnualIns2, 44)
    End Sub

    Private Sub mnuMovAnu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMovAnu.Click
        AbrirAnual(New frmAud_ConsultaAnualIns2, 45)
    End Sub

    Private Sub mnuComSug_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComSug.Click
        ' Report 28 is the suggested purchase, which is the one the modDias value of "30" is set
        ' for.
        AbrirAnual(New frmAud_ConsultarAnualIns, 28)
    End Sub

    Private Sub mnuComIns_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComIns.Click
        AbrirAnual(New frmAud_ConsultarAnualIns, 79)
    End Sub

    Private Sub mnuComPrv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComPrv.Click
        AbrirAnual(New frmAud_ConsultarAnualIns, 86)
    End Sub

    Private Sub mnuComGpo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComGpo.Click
        AbrirAnual(New frmAud_ConsultarAnualIns, 31)
    End Sub

    Private Sub mnuComTip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComTip.Click
        AbrirAnual(New frmAud_ConsultarAnualIns, 32)
    End Sub

    ''' <summary>
    ''' This handler does not go through AbrirAnual, so modRep, modTip, modDias, modFechas and
    ''' modTit keep whatever an earlier opening left. Only modRepRec and modStaRep are set.
    ''' </summary>
    Private Sub mnuRecetario_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRecetario.Click
        modRepRec = 28
        modStaRep = 0
        Abrir(New frmAud_Recetario)
    End Sub

    Private Sub mnuAuditar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAuditar.Click
        Abrir(New frmAud_Auditar)
    End Sub

    Private Sub mnuConsultarCostoVenta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuConsultarCostoVenta.Click
        Abrir(New frmAud_ConsultarCostoVenta)
    End Sub

    Private Sub mnuAsignarCtoVta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAsignarCtoVta.Click
        ' Only modStaRep is reset before the cost-of-sale groups form opens.
        modStaRep = 0
        Abrir(New frmAud_AsignarCtoVta)
    End Sub

    Private Sub mnuManAcuDiaAnt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuManAcuDiaAnt.Click
        Abrir(New frmAud_ManAcuDiaAnt)
    End Sub

    Private Sub mnuBalGrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBalGrl.Click
        Abrir(New frmAud_BalGrl)
    End Sub

    Private Sub mnuEdoResAnu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEdoResAnu.Click
        Abrir(New frmAud_EdoResAnu2)
    End Sub

    ' La forma muestra el mes de operación de la contabilidad, que sólo leen Balance y Estado de resultados.
    Private Sub mnuCtaRes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCtaRes.Click
        ' The connection is local to this handler and is opened only for this one query. The key
        ' is passed as a parameter, not concatenated into the SQL.
        Dim cnnBDCnt As New SqlClient.SqlConnection(modstrcnnBDCnt)
        Dim cmdMes As New SqlClient.SqlCommand("SELECT CntPrm_MesOpe FROM CntPrm WHERE CntPrm_Cve = @Cve", cnnBDCnt)
        cmdMes.Parameters.AddWithValue("@Cve", "0001")
        Try
            cnnBDCnt.Open()
            ' Any exception while opening, querying or converting the result is caught below and
            ' leaves modMesOpe empty.
            modMesOpe = CStr(cmdMes.ExecuteScalar()).Trim
        Catch ex As Exception
            modMesOpe = ""
        Finally
            ' Close runs on both success and failure.
            cnnBDCnt.Close()
        End Try
        ' Val turns the stored text into an index, e.g. "03" gives 3 and "Marzo". Choose returns
        ' Nothing for an index outside 1 to 12, so an empty modMesOpe (Val gives 0) leaves
        ' modNomMes as Nothing.
        modNomMes = Choose(Val(modMesOpe), "Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre")
        ' The form opens even when the month could not be read, with whatever modMesOpe and
        ' modNomMes ended up holding.
        Abrir(New frmAud_ManCtaRes)
    End Sub

    Private Sub mnuSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSalir.Click
        ' Child forms are modal, so none can still be open when this menu item is clicked.
        Close()
    End Sub

End Class
