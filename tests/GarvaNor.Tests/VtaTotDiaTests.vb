''' <summary>Daily sales totals (frmAud_VtaTotDia) on days the test inserts into AnvVtaTot.</summary>
Public Class VtaTotDiaTests

    Public Sub New()
        Iniciar()
        ' Clearing AnvVtaTot leaves only the three days inserted below.
        Sql(modstrBDANV, "DELETE FROM AnvVtaTot")
        ' Monday 2 March, Tuesday 3 March, Monday 9 March 2026
        Sql(modstrBDANV, "INSERT INTO AnvVtaTot (AnvVtaTot_Fecha, AnvVtaTot_Importe, AnvVtaTot_Iva, AnvVtaTot_Unidades, AnvVtaTot_Cuentas, AnvVtaTot_Notas, AnvVtaTot_Personas) VALUES " &
            "('2026-03-02',1000,160,50,10,12,20),('2026-03-03',2000,320,80,20,22,40),('2026-03-09',1500,240,60,15,16,30)")
    End Sub

    Private Function Abrir() As frmAud_VtaTotDia
        Dim frm As New frmAud_VtaTotDia
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub Carga_los_dias_con_sus_totales()
        Using frm = Abrir()
            ' Net is 1000 + 2000 + 1500 = 4500; gross adds the 160 + 320 + 240 of tax to give
            ' 5220.
            Assert.Equal("3", frm.lblDias.Text)
            Assert.Equal("4,500.00", frm.lblVtaNeta.Text)
            Assert.Equal("5,220.00", frm.lblVtaBruta.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Filtra_por_dia_de_la_semana_y_por_dia_del_mes()
        Using frm = Abrir()
            ' Mondays are 2 and 9 March: 1000 + 1500 = 2500.
            frm.cmbDiaSem.SelectedIndex = 1          ' Lunes
            Assert.Equal("2", frm.lblDias.Text)
            Assert.Equal("2,500.00", frm.lblVtaNeta.Text)
            ' Narrowing, then widening the range while a weekday is chosen totals the days shown
            frm.cmbDiaSem.SelectedIndex = 0
            frm.dtpFechaFin.Value = #3/3/2026#
            ' With the range ending 3 March, Monday leaves only 2 March; moving the end back to 9
            ' March must bring 9 March back, restoring 2500.
            frm.cmbDiaSem.SelectedIndex = 1
            frm.dtpFechaFin.Value = #3/9/2026#
            Assert.Equal("2", frm.lblDias.Text)
            Assert.Equal("2,500.00", frm.lblVtaNeta.Text)
            frm.cmbDiaSem.SelectedIndex = 0
            ' Day of the month 3 keeps only 3 March, with 2000.
            frm.cmbDiaMes.SelectedIndex = 3          ' día 3
            Assert.Equal("1", frm.lblDias.Text)
            Assert.Equal("2,000.00", frm.lblVtaNeta.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_y_Grafica_muestran_los_dias_y_registran_la_impresion()
        ' Counts the security log before the test; the print and the graph each add one row,
        ' checked at the end.
        Dim intAntes As Integer = Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count
        Using frm = Abrir()
            Dim ventanas = ConVentanas(Sub()
                                           Boton(frm, 4)
                                           Boton(frm, 6)
                                       End Sub)
            Assert.IsType(Of cyrVtaTotDia)(ventanas(0).Reporte)
            Assert.IsType(Of cyrVtaTotDiaGraf)(ventanas(1).Reporte)
            ' The graph gets one row per day, three here.
            Assert.Equal(3, CType(ventanas(1).Reporte.Origen, DataTable).Rows.Count)
            Assert.StartsWith("Ventas Del ", CStr(ventanas(0).Reporte.Parametros("RangoFechas")))
        End Using
        Assert.Equal(intAntes + 2, Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count)
    End Sub

End Class
