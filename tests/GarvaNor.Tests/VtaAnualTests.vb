''' <summary>Annual sales by day and month (frmAud_VtaAnual) on rows the test inserts into AnvVtaAnu.</summary>
Public Class VtaAnualTests

    ''' <summary>
    ''' A fresh instance per test empties AnvVtaAnu, so each test sees only the four rows below.
    ''' </summary>
    Public Sub New()
        Iniciar()
        Sql(modstrBDANV, "DELETE FROM AnvVtaAnu")
        ' Net sales (01): 15 Jan, 15 Mar and 2 Jan (inserted out of order); tips (14): 2 Jan
        Sql(modstrBDANV, "INSERT INTO AnvVtaAnu (AnvVtaAnu_RepDiaMes, AnvVtaAnu_Rep, AnvVtaAnu_Dia, AnvVtaAnu_Mes, AnvVtaAnu_Fecha, AnvVtaAnu_01, AnvVtaAnu_03) VALUES " &
            "('011501','01','15','01','2026-01-15',200,0),('011503','01','15','03','2026-03-15',0,1500.5),('010201','01','02','01','2026-01-02',100,0),('140201','14','02','01','2026-01-02',16,0)")
    End Sub

    Private Function Abrir() As frmAud_VtaAnual
        Dim frm As New frmAud_VtaAnual
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub Muestra_el_indicador_por_dia_y_mes_con_sus_totales()
        Using frm = Abrir()
            Dim dav = CType(frm.grdVenta.DataSource, DataView)
            ' The days come out sorted even though they were inserted out of order. The two day-15
            ' rows for indicator 01 (January and March) merge into one row.
            Assert.Equal({"02", "15"}, dav.Cast(Of DataRowView).Select(Function(r) CStr(r("aDia"))).ToArray())
            ' Day 15 total: 200 (January) + 1500.5 (March) = 1700.5.
            Assert.Equal(1700.5D, CDec(dav(1)("aTot")))
            Assert.Equal("300.00", frm.lbl01.Text)
            Assert.Equal("1,500.50", frm.lbl03.Text)
            ' January 100 + 200 = 300 plus March 1500.5 gives the annual 1,800.50.
            Assert.Equal("1,800.50", frm.lblAnual.Text)
            ' Only the indicator 14 row exists for Propina: one day, 16.
            frm.cmbVta.SelectedIndex = 5             ' Propina
            Assert.Equal("Propina", frm.lblTitRep.Text)
            Assert.Equal(1, CType(frm.grdVenta.DataSource, DataView).Count)
            Assert.Equal("16.00", frm.lblAnual.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Un_indicador_sin_dias_muestra_total_anual_cero()
        Using frm = Abrir()
            ' An empty window list means selecting an indicator with no rows shows no message box.
            Assert.Empty(ConVentanas(Sub() frm.cmbVta.SelectedIndex = 1))   ' Iva: no rows, no message
            Assert.Equal(0, CType(frm.grdVenta.DataSource, DataView).Count)
            Assert.Equal("0.00", frm.lbl01.Text)
            Assert.Equal("0.00", frm.lblAnual.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_muestra_los_dias_y_registra_la_impresion()
        Dim intAntes As Integer = Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count
        Using frm = Abrir()
            ' Button 2 prints one report row per day, so the two days 02 and 15 give 2 rows, and
            ' it adds one audit row.
            Dim rpt = ConVentanas(Sub() Boton(frm, 2)).Single().Reporte
            Assert.IsType(Of cyrVtaAnual)(rpt)
            Assert.Equal(2, CType(rpt.Origen, DataTable).Rows.Count)
            Assert.Equal("Ventas Netas", rpt.Parametros("Titulo"))
        End Using
        Dim datLog = Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad")
        Assert.Equal(intAntes + 1, datLog.Rows.Count)
    End Sub

End Class
