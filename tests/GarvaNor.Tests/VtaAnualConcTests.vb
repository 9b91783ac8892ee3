''' <summary>Concentrated annual indicators (frmAud_VtaAnualConc) on rows the test inserts into AnvTit and AnvTitConc.</summary>
Public Class VtaAnualConcTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from the same rows: both
    ''' indicator tables are emptied and then refilled.
    ''' </summary>
    Public Sub New()
        Iniciar()
        Sql(modstrBDANV, "DELETE FROM AnvTitConc")
        Sql(modstrBDANV, "DELETE FROM AnvTit")
        ' In the first test's expected grid, AnvTit_Ord sets the row order (Dias, with 1, comes
        ' first). The AnvTit_Sel '0' row Oculto is left out. AnvTit_SinDec 1 makes Dias show 31
        ' instead of 31.00. The '-' row shows blanks.
        Sql(modstrBDANV, "INSERT INTO AnvTit (AnvTit_Rep, AnvTit_Nom, AnvTit_01, AnvTit_02, AnvTit_Ord, AnvTit_Sel, AnvTit_SinDec) VALUES " &
            "('02','Ventas netas',1234.567,2000,2,'1',0),('01','Dias',31,28,1,'1',1),('50','-',0,0,3,'1',0),('03','Iva',197.53,320,4,'1',0),('04','Oculto',5,5,5,'0',0)")
        ' AnvTitConc_RepLoc is the indicator code followed by the location. Location 1 holds Dias
        ' (31) and Ventas netas (600). Location 2 holds only Ventas netas (634.567). Only month 01
        ' is filled, so Feb reads 0 when a location is chosen.
        Sql(modstrBDANV, "INSERT INTO AnvTitConc (AnvTitConc_RepLoc, AnvTitConc_Rep, AnvTitConc_Loc, AnvTitConc_01, AnvTitConc_Ord, AnvTitConc_Sel) VALUES " &
            "('021','02','1',600,2,'1'),('011','01','1',31,1,'1'),('022','02','2',634.567,2,'1')")
    End Sub

    Private Function Abrir() As frmAud_VtaAnualConc
        Dim frm As New frmAud_VtaAnualConc
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' Compares formatted text rather than numbers. Each row of the private davVenta view becomes
    ''' name, Ene, Feb and aTot joined with "|".
    ''' </summary>
    Private Function Renglones(ByVal frm As frmAud_VtaAnualConc) As String()
        Return CType(Campo(frm, "davVenta"), DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("aNom") & "|" & r("Ene") & "|" & r("Feb") & "|" & r("aTot"))).ToArray()
    End Function

    <Fact>
    Public Sub Muestra_los_indicadores_de_todas_o_de_una_localizacion()
        Using frm = Abrir()
            ' Worked totals: 1234.567 + 2000 = 3234.567 shows as 3,234.57. For Dias, 31 + 28 = 59
            ' with no decimals.
            Assert.Equal({"Dias|31|28|59", "Ventas netas|1,234.57|2,000.00|3,234.57", "-| | | ", "Iva|197.53|320.00|517.53"}, Renglones(frm))
            ' Index 1 is location 1, as the title "Localización 1" in the pie test shows. Feb
            ' drops to 0 because AnvTitConc carries only month 01.
            frm.cmbLoc.SelectedIndex = 1
            Assert.Equal({"Dias|31|0|31", "Ventas netas|600.00|0.00|600.00"}, Renglones(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_muestra_los_indicadores_y_registra_la_impresion()
        ' Counts the OpeSeguridad rows first, so the final assert can check that printing adds
        ' exactly one.
        Dim intAntes As Integer = Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count
        Using frm = Abrir()
            ' Location 2 has only Ventas netas, and the report keeps it as text rounded to 634.57.
            frm.cmbLoc.SelectedIndex = 2
            Dim rpt = ConVentanas(Sub() Boton(frm, 4)).Single().Reporte
            Assert.IsType(Of cyrVtaAnualConc)(rpt)
            Dim dat = CType(rpt.Origen, DataTable)
            Assert.Equal("Ventas netas", dat.Rows.Cast(Of DataRow).Single()("aNom"))
            Assert.Equal("634.57", dat.Rows(0)("Ene"))
            Assert.Equal("Localización 2", rpt.Parametros("Titulo"))
        End Using
        Assert.Equal(intAntes + 1, Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count)
    End Sub

    <Fact>
    Public Sub Una_localizacion_sin_datos_muestra_e_imprime_vacio()
        Using frm = Abrir()
            ' Moving to location 2 first and then to 5 checks that the view really empties rather
            ' than keeping its previous rows.
            frm.cmbLoc.SelectedIndex = 2
            frm.cmbLoc.SelectedIndex = 5
            Assert.Empty(Renglones(frm))
            Dim rpt = ConVentanas(Sub() Boton(frm, 4)).Single().Reporte
            Assert.Equal(0, CType(rpt.Origen, DataTable).Rows.Count)
            Assert.Equal("Localización 5", rpt.Parametros("Titulo"))
            ' Buttons 6 and 8 are the bar and pie charts. With no row to pick, neither opens a
            ' window.
            Assert.Empty(ConVentanas(Sub() Boton(frm, 6)))          ' no row: no chart
            Assert.Empty(ConVentanas(Sub() Boton(frm, 8)))
        End Using
        ' No indicators at all: an empty print, no error message.
        Sql(modstrBDANV, "DELETE FROM AnvTit")
        ' Reopened after AnvTit is emptied, so the form loads with no indicators at all.
        Using frm = Abrir()
            Assert.Equal(0, CType(ConVentanas(Sub() Boton(frm, 4)).Single().Reporte.Origen, DataTable).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Grafica_de_barras_del_renglon_elegido()
        Using frm = Abrir()
            ' Row 1 is Ventas netas, because Dias (AnvTit_Ord 1) is row 0.
            frm.grdVenta.CurrentRowIndex = 1          ' Ventas netas
            Dim rpt = ConVentanas(Sub() Boton(frm, 6)).Single().Reporte
            Assert.IsType(Of cyrVtaAnualConcGraf)(rpt)
            Dim dat = CType(rpt.Origen, DataTable)
            Assert.Equal(1, dat.Rows.Count)
            ' The chart data keeps the unrounded 1234.567, unlike the grid text.
            Assert.Equal(1234.567D, CDec(dat.Rows(0)("Ene")))
            Assert.Equal("Ventas netas", rpt.Parametros("Titulo"))
            ' With all locations shown, the second title stays empty.
            Assert.Equal("", rpt.Parametros("Titulo2"))
        End Using
    End Sub

    <Fact>
    Public Sub Grafica_de_pastel_del_renglon_elegido_en_una_localizacion()
        Using frm = Abrir()
            frm.cmbLoc.SelectedIndex = 1
            frm.grdVenta.CurrentRowIndex = 1          ' Ventas netas
            Dim rpt = ConVentanas(Sub() Boton(frm, 8)).Single().Reporte
            Assert.IsType(Of cyrVtaAnualConcGraf2)(rpt)
            Assert.Equal(600D, CDec(CType(rpt.Origen, DataTable).Rows.Cast(Of DataRow).Single()("Ene")))
            Assert.Equal("Localización 1", rpt.Parametros("Titulo2"))
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_despues_de_una_grafica_lleva_el_titulo_de_la_localizacion()
        Using frm = Abrir()
            frm.cmbLoc.SelectedIndex = 1
            ' A chart is shown first. The print that follows must still carry the location title.
            ConVentanas(Sub() Boton(frm, 6))
            Dim rpt = ConVentanas(Sub() Boton(frm, 4)).Single().Reporte
            Assert.Equal("Localización 1", rpt.Parametros("Titulo"))
        End Using
    End Sub

End Class
