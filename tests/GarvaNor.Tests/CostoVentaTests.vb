''' <summary>
''' Cost of sales by month (frmAud_ConsultarCostoVenta) and the groups and warehouses that count in it
''' (frmAud_AsignarCtoVta), on inventory and movements the test inserts into the Ope database.
''' </summary>
Public Class CostoVentaTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from this same Ope data, and
    ''' the fixed figures in the asserts depend on nothing else being in the cleared tables.
    ''' </summary>
    Public Sub New()
        Iniciar()
        ' Every row of these six tables is deleted, so the sums and row counts asserted below come
        ' only from the inserts that follow.
        For Each strTabla In {"OpeGpo", "OpeAlm", "OpeIfi", "OpeCif", "OpeDoc", "OpeMov"}
            Sql(modstrBDOpe, "DELETE FROM " & strTabla)
        Next
        ' Only the three supplies used here are removed from OpeIns. Any other supply stays, but
        ' after the deletes above it has no inventory, cost or movement to add.
        Sql(modstrBDOpe, "DELETE FROM OpeIns WHERE OpeIns_Cve IN ('A1','B1','L1')")
        ' Only the parameter row '0001' is replaced; the rest of OpePrm is left as it is.
        Sql(modstrBDOpe, "DELETE FROM OpePrm WHERE OpePrm_Cve = '0001'")
        ' Groups 001 and 002 and warehouses 001 and 002 count; group 003 and warehouse 003 do not.
        Sql(modstrBDOpe, "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc, OpeGpo_Scv) VALUES ('001','Alimentos','1'),('002','Bebidas','1'),('003','Limpieza','0')")
        ' There is no column list, so the values must follow OpeAlm's column order: key, name,
        ' then the flag that makes the warehouse count.
        Sql(modstrBDOpe, "INSERT INTO OpeAlm VALUES ('001','Cocina','1'),('002','Bar','1'),('003','Oficina','0')")
        ' L1 belongs to group 003. Its inventory in warehouse 001 and its purchase and sale below
        ' stay out of every total while 003 is unassigned.
        Sql(modstrBDOpe, "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Gpo) VALUES ('A1','Arroz','001'),('B1','Cerveza','002'),('L1','Jabón','003')")
        ' Count at the opening and at the end of January, February and March, at a unit cost of 10:
        ' A1 in 001 is worth 1,000 / 800 / 900 / 700, B1 in 002 500 / 400 / 300 / 200, A1 in 003 5,000.
        Sql(modstrBDOpe, "INSERT INTO OpeIfi (OpeIfi_Cve, OpeIfi_E00, OpeIfi_E01, OpeIfi_E02, OpeIfi_E03) VALUES " &
            "('001A1',100,80,90,70),('002B1',50,40,30,20),('001L1',5,5,5,5),('003A1',500,500,500,500)")
        ' OpeCif has one row for each OpeIfi key ('001A1' is warehouse 001 followed by supply A1)
        ' with the same period columns. Each count is priced at 10, so 100 units of A1 make the
        ' 1,000 above.
        Sql(modstrBDOpe, "INSERT INTO OpeCif (OpeCif_Cve, OpeCif_E00, OpeCif_E01, OpeCif_E02, OpeCif_E03) VALUES " &
            "('001A1',10,10,10,10),('002B1',10,10,10,10),('001L1',10,10,10,10),('003A1',10,10,10,10)")
        ' Purchases (C) and invoices (F) with their amount and, for invoices, their cost.
        Sql(modstrBDOpe, "INSERT INTO OpeDoc (OpeDoc_Tip, OpeDoc_Fac, OpeDoc_Fec) VALUES ('C','C1','2026-01-10'),('C','C2','2026-02-05'),('C','C3','2026-03-04')," &
            "('F','F1','2026-01-20'),('F','F2','2026-02-06'),('F','F3','2026-03-07')")
        ' For the counted groups, purchases are 300 + 100 = 400 in January, 600 in February and
        ' 200 in March, because C3's 77 of L1 drops out. Sales are 2,000 / 1,000 / 1,000 with
        ' invoiced cost 500 / 300 / 400, and F3's L1 line drops out as well.
        Sql(modstrBDOpe, "INSERT INTO OpeMov (OpeMov_Tip, OpeMov_Fac, OpeMov_Ins, OpeMov_Ext, OpeMov_Exc) VALUES " &
            "('C','C1','A1',300,0),('C','C1','B1',100,0),('C','C2','A1',600,0),('C','C3','A1',200,0),('C','C3','L1',77,0)," &
            "('F','F1','A1',2000,500),('F','F2','B1',1000,300),('F','F3','A1',1000,400),('F','F3','L1',999,99)")
        ' The first test expects this row back as month "03", warehouse "002" and 15 in mIva0, and
        ' modTca as 1 even though 0 is inserted here.
        Sql(modstrBDOpe, "INSERT INTO OpePrm (OpePrm_Cve, OpePrm_MesOpe, OpePrm_Tca, OpePrm_AlmCom, OpePrm_VecSup, OpePrm_Iva0) VALUES ('0001','3',0,'002','1',15)")
    End Sub

    Private Function Abrir() As frmAud_ConsultarCostoVenta
        ' Show raises the form's Load, so the form reads its data before a test touches any
        ' control.
        Dim frm As New frmAud_ConsultarCostoVenta
        frm.Show()
        Return frm
    End Function

    ' Opens the form, picks March, ticks the given boxes and clicks Calcular.
    Private Function Calcular(Optional ByVal bolVta As Boolean = False, Optional ByVal bolCtoVta As Boolean = False) As frmAud_ConsultarCostoVenta
        Dim frm = Abrir()
        ' Index 2 of the month list is March. The data end in March, so the April column stays at
        ' 0.
        frm.cmbMes.SelectedIndex = 2
        frm.chkVta.Checked = bolVta
        frm.chkCtoVta.Checked = bolCtoVta
        ' Toolbar button 8 is Calcular. The first test shows it is disabled after a calculation,
        ' and the AsignarCv test shows it enabled again.
        Boton(frm, 8)
        Return frm
    End Function

    Private Function Fila(ByVal frm As frmAud_ConsultarCostoVenta, ByVal strCve As String) As DataRowView
        ' Single throws when the code is missing or repeated, so every lookup also checks that the
        ' row code appears once in the view.
        Return CType(Campo(frm, "davCdx"), DataView).Cast(Of DataRowView).Single(Function(r) r("aCve").ToString = strCve)
    End Function

    Private Function Renglones(ByVal frm As frmAud_ConsultarCostoVenta) As Integer
        ' A DataView's Count honours its row filter, so this counts the rows on screen, not the
        ' rows of the underlying table.
        Return CType(Campo(frm, "davCdx"), DataView).Count
    End Function

    <Fact>
    Public Sub Calcular_da_el_costo_de_venta_de_cada_mes_con_ventas_y_costo_facturado()
        Using frm = Calcular(True, True)
            ' Opening the form read the parameters by column position
            Assert.Equal("03", modMesOpe)
            Assert.Equal(1D, modTca)
            Assert.Equal("002", modAlmCom)
            Assert.Equal(15D, mIva0)
            ' Only groups 001/002 in warehouses 001/002; the annual column runs January to March
            Dim esperado As New Dictionary(Of String, Decimal()) From {
                {"01", {1500D, 1200D, 1200D, 1500D}}, {"02", {400D, 600D, 200D, 1200D}}, {"03", {1200D, 1200D, 900D, 900D}},
                {"04", {2000D, 1000D, 1000D, 4000D}}, {"06", {700D, 600D, 500D, 1800D}}, {"07", {35D, 60D, 50D, 45D}},
                {"09", {500D, 300D, 400D, 1200D}}, {"10", {25D, 30D, 40D, 30D}}}
            ' Row 06 is opening + purchases − closing: January 1,500 + 400 − 1,200 = 700, and the
            ' year 1,500 + 1,200 − 900 = 1,800. Row 07 divides 06 by sales: 700 / 2,000 = 35 and
            ' 1,800 / 4,000 = 45. Row 10 divides invoiced cost by sales: 500 / 2,000 = 25.
            For Each par In esperado
                Dim r = Fila(frm, par.Key)
                Assert.Equal(par.Value, {CDec(r("Ene")), CDec(r("Feb")), CDec(r("Mar")), CDec(r("Tot"))})
                Assert.Equal(0D, CDec(r("Abr")))
            Next
            ' Eleven rows with both boxes ticked; the tests that calculate with no box ticked see
            ' six.
            Assert.Equal(11, Renglones(frm))
            Assert.False(frm.tbaPrincipal.Buttons(8).Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Exhibe_todo_limpia_los_filtros_y_vuelve_a_la_tabla_en_ceros()
        Using frm = Calcular(True, True)
            frm.chkRepAnu.Checked = True
            Boton(frm, 2)
            Assert.False(frm.chkVta.Checked Or frm.chkCtoVta.Checked Or frm.chkRepAnu.Checked)
            ' The month returns to the current one, so this expected index comes from Today.
            Assert.Equal(Today.Month - 1, frm.cmbMes.SelectedIndex)
            ' The reset table has five rows, all zero, one fewer than the six-row calculated
            ' table.
            Assert.Equal(5, Renglones(frm))
            Assert.Equal(0D, CDec(Fila(frm, "06")("Tot")))
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_da_el_reporte_anual_el_resumen_anual_y_el_del_mes_y_los_registra()
        ' This baseline of the OpeSeguridad log lets the test count exactly the entries its three
        ' prints add.
        Dim intAntes As Integer = Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count
        Using frm = Abrir()
            frm.cmbMes.SelectedIndex = 2
            frm.chkVta.Checked = True
            ' There are three prints with button 4: the annual report, then the annual summary
            ' once chkRes is ticked, then the month summary once the annual box is cleared while
            ' chkRes stays on.
            Dim ventanas = ConVentanas(Sub()
                                           frm.chkRepAnu.Checked = True
                                           Boton(frm, 4)
                                           frm.chkRes.Checked = True
                                           Boton(frm, 4)
                                           frm.chkRepAnu.Checked = False
                                           Boton(frm, 4)
                                       End Sub)
            ' Annual: the whole table
            Assert.IsType(Of cyrCtoVenAnual)(ventanas(0).Reporte)
            ' With only chkVta ticked the annual table has eight rows, and the Filtros text lists
            ' just the counted groups and warehouses.
            Assert.Equal(8, CType(ventanas(0).Reporte.Origen, DataTable).Rows.Count)
            Assert.Equal("Costo de Venta del 2026    GPO: 001 002    ALM: 001 002 ", CStr(ventanas(0).Reporte.Parametros("Filtros")))
            ' Annual summary: January's opening, purchases to March, March's closing
            Dim p = ventanas(1).Reporte.Parametros
            Assert.IsType(Of cyrCtoVtaAnu)(ventanas(1).Reporte)
            ' The annual summary takes the Tot column: 1,500 + 1,200 − 900 = 1,800, and 1,800 over
            ' 4,000 in sales gives the 45.00 %.
            Assert.Equal({1500D, 1200D, 900D, 1800D, 4000D}, {CDec(p("InvIni")), CDec(p("Compras")), CDec(p("InvFin")), CDec(p("CtoVta")), CDec(p("Ventas"))})
            Assert.Equal("45.00%", p("Porc"))
            ' The month: March alone
            p = ventanas(2).Reporte.Parametros
            Assert.IsType(Of cyrCtoVtaMes)(ventanas(2).Reporte)
            ' March alone: 1,200 + 200 − 900 = 500 against 1,000 in sales, which is 50.00 %.
            Assert.Equal({1200D, 200D, 900D, 500D, 1000D}, {CDec(p("InvIni")), CDec(p("Compras")), CDec(p("InvFin")), CDec(p("CtoVta")), CDec(p("Ventas"))})
            Assert.Equal("50.00%", p("Porc"))
            Assert.StartsWith("Costo de Venta Marzo del 2026", CStr(p("Filtros")))
        End Using
        ' Rows are sorted newest first, so row 0 belongs to the month report, the last of the
        ' three prints.
        Dim seg = Sql(modstrBDOpe, "SELECT OpeSeg_Actividad FROM OpeSeguridad ORDER BY OpeSeg_Id DESC LIMIT 3")
        Assert.Equal(intAntes + 3, Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count)
        Assert.StartsWith("Reporte: Costo de Venta Costo de Venta Marzo del 2026", CStr(seg.Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub Imprimir_el_mes_sin_ventas_da_el_porcentaje_facturado_sobre_las_ventas_del_mes()
        Using frm = Abrir()
            frm.chkVta.Checked = True
            frm.chkCtoVta.Checked = True
            ' January is index 0, and with both boxes ticked the single report carries PorcFac.
            frm.cmbMes.SelectedIndex = 0
            Assert.Equal("25.00%", ConVentanas(Sub() Boton(frm, 4)).Single().Reporte.Parametros("PorcFac"))     ' January: 500 / 2,000
            frm.chkVta.Checked = False
            frm.cmbMes.SelectedIndex = 2
            Assert.Equal("40.00%", ConVentanas(Sub() Boton(frm, 4)).Single().Reporte.Parametros("PorcFac"))     ' March: 400 / 1,000, not over January's
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_sin_grupos_asignados_avisa_y_no_imprime()
        ' With every group unassigned, the print has nothing it can report on.
        Sql(modstrBDOpe, "UPDATE OpeGpo SET OpeGpo_Scv = '0'")
        Dim intAntes As Integer = Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count
        Using frm = Abrir()
            ' Only the warning window opens; no report is shown.
            Dim ventanas = ConVentanas(Sub() Boton(frm, 4))
            Assert.Single(ventanas)
            Assert.Equal("No hay grupos asignados...", ventanas(0).Titulo)
            ' No calculation has run, so Calcular is still enabled.
            Assert.True(frm.tbaPrincipal.Buttons(8).Enabled)
        End Using
        ' A refused print writes nothing to the log.
        Assert.Equal(intAntes, Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count)
    End Sub

    <Fact>
    Public Sub Grafica_muestra_el_renglon_elegido_en_el_reporte_de_grafica()
        Dim intAntes As Integer = Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count
        ' Calcular with no box ticked gives the six-row table.
        Using frm = Calcular()
            frm.grdCdx.CurrentRowIndex = 5         ' 06 COSTO DE VENTAS (without V)
            Dim ventanas = ConVentanas(Sub() Boton(frm, 6))
            ' Report 66 is the chart: it gets the title and date the button sets (65 is the annual table)
            Dim rep = ventanas(0).Reporte
            Assert.IsType(Of cyrCtoVtaGraf)(rep)
            ' The label of row 06 becomes the chart title.
            Assert.Equal("COSTO DE VENTAS", rep.Parametros("Titulo"))
            Assert.Equal(Today.ToShortDateString, rep.Parametros("FechaImpresion"))
            Dim dt = CType(rep.Origen, DataTable)
            Assert.Equal(1, dt.Rows.Count)
            ' The chart table holds only the chosen row, with March's cost of sales of 500.
            Assert.Equal(500D, CDec(dt.Rows(0)("Mar")))
            ' The grid shows every row again
            Assert.Equal(6, Renglones(frm))
        End Using
        ' The chart print writes one log entry.
        Assert.Equal(intAntes + 1, Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count)
    End Sub

    <Fact>
    Public Sub Grafica_justo_despues_de_calcular_toma_el_renglon_en_blanco_y_la_tabla_sigue_en_pantalla()
        Using frm = Calcular()
            ' Right after Calcular no row has been chosen, so the chart gets an empty title and an
            ' empty table.
            Dim ventanas = ConVentanas(Sub() Boton(frm, 6))
            Assert.Equal("", ventanas(0).Reporte.Parametros("Titulo"))
            Assert.Equal(0, CType(ventanas(0).Reporte.Origen, DataTable).Rows.Count)
            ' The view went empty and back: the grid shows every row and still takes the focus (Mono stand-in)
            Assert.Equal(6, Renglones(frm))
            frm.grdCdx.Focus()
        End Using
    End Sub

    <Fact>
    Public Sub AsignarCv_abre_la_asignacion_y_marca_las_cifras_para_recalcular()
        Using frm = Calcular()
            ' Button 10 opens the assignment window.
            Dim ventanas = ConVentanas(Sub() Boton(frm, 10))
            Assert.Equal("Sistema Auditoria de Operación - Asignar para Costo de Venta", ventanas(0).Titulo)
            ' Opening the assignment enables Calcular again, so the figures can be recomputed
            ' after a change.
            Assert.True(frm.tbaPrincipal.Buttons(8).Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Doble_click_quita_un_grupo_agrega_un_almacen_y_el_costo_cambia()
        Using frm = Calcular()
            ' Before any change, groups 001 and 002 in warehouses 001 and 002 give the first
            ' test's 1,800.
            Assert.Equal(1800D, CDec(Fila(frm, "06")("Tot")))
            Using asi As New frmAud_AsignarCtoVta
                asi.Show()
                asi.grdGpo.CurrentRowIndex = 1      ' 002
                asi.grdAlm.CurrentRowIndex = 2      ' 003
                Dim ventanas = ConVentanas(Sub()
                                               ' Each double click toggles the flag of the current
                                               ' row (002 from 1 to 0, 003 from 0 to 1) and
                                               ' confirms in its own window.
                                               Invocar(asi, "grdGpo_DoubleClick", asi.grdGpo, EventArgs.Empty)
                                               Invocar(asi, "grdAlm_DoubleClick", asi.grdAlm, EventArgs.Empty)
                                           End Sub)
                Assert.Equal({"Grupo...", "Almacen..."}, ventanas.Select(Function(v) v.Titulo))
                ' The grid cell at row 1, column 2 is the group's flag, and it is already updated
                ' on screen.
                Assert.Equal("0", asi.grdGpo(1, 2).ToString)
            End Using
            ' The change is written to OpeGpo and OpeAlm at once, before Calcular runs again.
            Assert.Equal("0", Sql(modstrBDOpe, "SELECT OpeGpo_Scv FROM OpeGpo WHERE OpeGpo_Clave = '002'").Rows(0)(0))
            Assert.Equal("1", Sql(modstrBDOpe, "SELECT OpeAlm_Scv FROM OpeAlm WHERE OpeAlm_Clave = '003'").Rows(0)(0))
            ' Group 001 alone, now also in warehouse 003 (A1 there is worth 5,000 all year)
            Boton(frm, 8)
            Dim r = Fila(frm, "06")
            ' January's opening is now 1,000 + 5,000 = 6,000. Row 06 is 6,000 + 300 − 5,800 = 500
            ' for January, 5,800 + 600 − 5,900 = 500 for February, 5,900 + 200 − 5,700 = 400 for
            ' March, and 6,000 + 1,100 − 5,700 = 1,400 for the year.
            Assert.Equal({6000D, 500D, 500D, 400D, 1400D}, {CDec(Fila(frm, "01")("Tot")), CDec(r("Ene")), CDec(r("Feb")), CDec(r("Mar")), CDec(r("Tot"))})
        End Using
    End Sub

    <Fact>
    Public Sub Actualizar_asigna_o_quita_todos_los_grupos_y_almacenes()
        Using asi As New frmAud_AsignarCtoVta
            asi.Show()
            ' With chkAsiG ticked the group button assigns every group; with chkAsiA cleared the
            ' warehouse button unassigns every warehouse.
            asi.chkAsiG.Checked = True
            asi.btnTodGpo.PerformClick()
            asi.chkAsiA.Checked = False
            asi.btnTodAlm.PerformClick()
            ' The flags are read in key order. All three groups are now 1 and all three warehouses
            ' 0, including the ones that started the other way.
            Assert.Equal("111", String.Concat(Sql(modstrBDOpe, "SELECT OpeGpo_Scv FROM OpeGpo ORDER BY OpeGpo_Clave").Rows.Cast(Of DataRow).Select(Function(d) d(0))))
            Assert.Equal("000", String.Concat(Sql(modstrBDOpe, "SELECT OpeAlm_Scv FROM OpeAlm ORDER BY OpeAlm_Clave").Rows.Cast(Of DataRow).Select(Function(d) d(0))))
            ' Group 003's row in the grid shows the new flag as well.
            Assert.Equal("1", asi.grdGpo(2, 2).ToString)
        End Using
    End Sub

    <Fact>
    Public Sub Los_botones_abren_las_consultas_de_grupos_y_almacenes()
        Using asi As New frmAud_AsignarCtoVta
            asi.Show()
            Dim ventanas = ConVentanas(Sub()
                                           ' Buttons 2 and 4 of the assignment window open the
                                           ' group and warehouse lookups.
                                           Boton(asi, 2)
                                           Boton(asi, 4)
                                       End Sub)
            Assert.Equal({"Consultar Grupos", "Consultar Almacenes"}, ventanas.Select(Function(v) v.Titulo))
            ' Opening those lookups leaves modStaRep at 0.
            Assert.Equal(0, modStaRep)
        End Using
    End Sub

End Class
