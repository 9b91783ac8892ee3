''' <summary>Sales per PLU with recipe costing (frmAud_FecPlu) on sales and recipes the test inserts.</summary>
Public Class VtaFecPluTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the global modVecPrm as it was before this test changed it, so Dispose can put it back
    ''' for later tests.
    ''' </summary>
    Private ReadOnly strVecPrm As String

    Public Sub New()
        ' Insertar_ventas runs before modVecPrm is changed and before the operation tables are
        ' rebuilt.
        Insertar_ventas()
        ' Super-category 2 is drinks, the rest food.
        strVecPrm = modVecPrm
        modVecPrm = "0100000000"
        ' Emptying these five tables first means the costing below sees only the rows this
        ' constructor inserts.
        Sql(modstrBDOpe, "DELETE FROM OpePrm")
        Sql(modstrBDOpe, "DELETE FROM OpeRec")
        Sql(modstrBDOpe, "DELETE FROM OpeCdx")
        Sql(modstrBDOpe, "DELETE FROM OpeIns")
        Sql(modstrBDOpe, "DELETE FROM OpeBas")
        Sql(modstrBDOpe, "INSERT INTO OpePrm (OpePrm_Cve, OpePrm_UsoHer, OpePrm_Ind, OpePrm_Iva, OpePrm_PctoMin, OpePrm_PctoMax) VALUES ('0001',5,8,16,25,35)")
        Sql(modstrBDOpe, "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco) VALUES ('199901','Harina','kg',20),('199902','Carne','kg',100),('299901','Cocinero','h',50)")
        ' Basic 499901 costs 2*20 + 0.5*50 = 65 per batch of Fr = 2.
        Sql(modstrBDOpe, "INSERT INTO OpeBas (OpeBas_Cve, OpeBas_Des, OpeBas_Pco, OpeBas_Fr) VALUES ('499901','Masa',32.5,2)")
        ' Each OpeCdx row links a recipe or basic (Cve) to an ingredient (Ins) with a quantity
        ' (Vol) and a Pde percentage; Pde 10 turns 0.1 kg of meat at 100 into 0.1 * 1.1 * 100 =
        ' 11, and recipe 521001's 0.5 kg of flour at 20 with Pde 0 costs 10.
        Sql(modstrBDOpe, "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES " &
            "('499901','199901',2,10),('499901','299901',0.5,0),('511001','199902',0.1,10),('511001','499901',0.5,0),('521001','199901',0.5,0)")
        ' The asserts show PLU 11001 costed from recipe 511001 and 21001 from 521001; Ven comes
        ' back as aPre and Pc1 as aIde.
        Sql(modstrBDOpe, "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Ven, OpeRec_Pc1) VALUES ('511001','Tacos al pastor',15,30),('521001','Refresco',25,50)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restoring the global here runs even when an assert failed, since xUnit disposes the
        ' instance after every test.
        modVecPrm = strVecPrm
        Volver()
    End Sub

    Private Function Abrir() As frmAud_FecPlu
        Dim frm As New frmAud_FecPlu
        frm.Show()
        Return frm
    End Function

    Private Function Renglon(ByVal frm As frmAud_FecPlu, ByVal strPlu As String) As DataRow
        ' Reads the form's private datVenta table and returns the first row for the PLU; Select
        ' returns an empty array when no row matches, so indexing it throws.
        Return CType(Campo(frm, "datVenta"), DataTable).Select("aPlu = '" & strPlu & "'")(0)
    End Function

    <Fact>
    Public Sub Suma_cada_plu_y_filtra_por_tipo_y_clave()
        Using frm = Abrir()
            Assert.Equal("4", frm.lblDias.Text)
            Assert.Equal("830.00", frm.lblVtaNeta.Text)
            Assert.Equal(30D, CDec(Renglon(frm, "11001")("aCan")))
            Assert.Equal("B", Renglon(frm, "21001")("aTip"))
            frm.cmbTipo.SelectedIndex = 1           ' Bebidas
            Assert.Equal("1", frm.lblDias.Text)
            Assert.Equal("80.00", frm.lblVtaNeta.Text)
            frm.cmbTipo.SelectedIndex = 0           ' Alimentos
            ' The key 11 keeps PLUs 11001 and 11002 (450), dropping 12001 (300) and the drinks
            ' (80) that make up the 830 of all PLUs.
            frm.txtPlu.Text = "11"
            Assert.Equal("2", frm.lblDias.Text)
            Assert.Equal("450.00", frm.lblVtaNeta.Text)
            Assert.Equal("Tacos", frm.lblDescripcion.Text)
        End Using
    End Sub

    <Fact>
    Public Sub La_consulta_de_plus_regresa_el_plu_elegido()
        Using frm = Abrir()
            ' ConVentanas runs the menu click and fills the lookup dialog that opens, typing the
            ' name and pressing its button 1.
            ConVentanas(Sub() Invocar(frm, "MenuItem1_Click", Nothing, EventArgs.Empty),
                        Sub(dlg)
                            CType(Campo(dlg, "_txtNombre"), TextBox).Text = "Sopa"
                            Boton(dlg, 1)
                        End Sub)
            Assert.Equal("12001", frm.txtPlu.Text)
            Assert.Equal("Sopa de tortilla", frm.lblDescripcion.Text)
            Assert.Equal("Sopa", modNoc)
            ' 300 is PLU 12001 on its own, so choosing from the lookup also refilters the totals.
            Assert.Equal("300.00", frm.lblVtaNeta.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Calcular_costo_llena_los_renglones_filtrados_y_ordenados()
        Using frm = Abrir()
            frm.chkCto.Checked = True
            frm.cmbTipo.SelectedIndex = 1           ' Bebidas: only 21001 shows
            Boton(frm, 10)
            Dim dr = Renglon(frm, "21001")
            ' For 21001: cost 10, aPre 25 from Ven, aDif 25 - 10 = 15, aRea 10 / 25 * 100 = 40,
            ' aIde 50 from Pc1; aExt 40 is 10 per unit on 4 units and aUti is the 80 of sales less
            ' 40.
            Assert.Equal({10D, 40D, 40D, 25D, 15D, 40D, 50D}, {CDec(dr("aCto")), CDec(dr("aExt")), CDec(dr("aUti")), CDec(dr("aPre")), CDec(dr("aDif")), CDec(dr("aRea")), CDec(dr("aIde"))})
            Assert.Equal(0, CInt(dr("aSta")))
            ' 11001 was hidden by the drinks filter, so costing left its cost at zero.
            Assert.Equal(0D, CDec(Renglon(frm, "11001")("aCto")))
            ' All rows, sorted on a column the costing writes.
            frm.cmbTipo.SelectedIndex = 3
            CType(Campo(frm, "davVenta"), DataView).Sort = "aCto"
            Boton(frm, 10)
            ' 0.1 * 1.1 * 100 + 0.5 * 65 / 2 = 27.25; the recipe's price 15 and ideal 30.
            dr = Renglon(frm, "11001")
            ' aExt 817.5 is 27.25 times the 30 units, and aUti is 300 of sales minus 817.5.
            Assert.Equal({27.25D, 817.5D, -517.5D, 15D}, {CDec(dr("aCto")), CDec(dr("aExt")), CDec(dr("aUti")), CDec(dr("aPre"))})
            ' aRea is cost over price as a percentage: 27.25 / 15 * 100 = 181.667, and aSta is 1
            ' here against 0 for 21001's 40 under its ideal 50.
            Assert.Equal(181.667D, Math.Round(CDec(dr("aRea")), 3))
            Assert.Equal(1, CInt(dr("aSta")))
            ' No recipe: no cost, and the price is the sale's own (150 / 5), not the previous PLU's.
            dr = Renglon(frm, "11002")
            Assert.Equal({0D, 30D, 30D, 0D, 0D}, {CDec(dr("aCto")), CDec(dr("aPre")), CDec(dr("aDif")), CDec(dr("aRea")), CDec(dr("aIde"))})
            Assert.Equal(10D, CDec(Renglon(frm, "21001")("aCto")))
        End Using
    End Sub

    <Fact>
    Public Sub Cambiar_el_tipo_despues_de_costear_permite_costear_otra_vez()
        Using frm = Abrir()
            frm.chkCto.Checked = True
            frm.cmbTipo.SelectedIndex = 1           ' Bebidas
            Boton(frm, 10)
            frm.cmbTipo.SelectedIndex = 3           ' Todo
            ' Changing the type after a costing run turns the costing button back on.
            Assert.True(frm.tbaPrincipal.Buttons(10).Enabled)
            frm.cmbCat.SelectedIndex = 3
            ' The printed data shows 11001 costed, so printing costs the rows the earlier
            ' drinks-only run skipped.
            Dim dat = CType(ConVentanas(Sub() Boton(frm, 4)).Single().Reporte.Origen, DataTable)
            Assert.Equal(27.25D, CDec(dat.Select("aPlu = '11001'")(0)("aCto")))
        End Using
    End Sub

    <Fact>
    Public Sub Sin_conexion_a_operacion_muestra_las_ventas_sin_costeo()
        ' A wrong SQL password makes the operation connection fail; both globals go back in
        ' Finally so later tests can connect.
        Dim strPsw As String = modPswSql, strCnn As String = modstrcnnBDOpe
        modPswSql = "otra"
        Try
            Using frm As New frmAud_FecPlu
                Dim ventanas = ConVentanas(Sub() frm.Show())
                Assert.Equal("Error...", ventanas.Single().Titulo)
                Assert.False(frm.chkCto.Enabled)
                Assert.Equal("4", frm.lblDias.Text)
                Assert.Equal("962.80", frm.lblVtaBruta.Text)
                frm.cmbTipo.SelectedIndex = 1
                Assert.Equal("80.00", frm.lblVtaNeta.Text)
                Boton(frm, 2)
                ' Even after toolbar button 2 is pressed, costing stays off when the connection
                ' failed.
                Assert.False(frm.tbaPrincipal.Buttons(10).Enabled)     ' no costing without the connection
            End Using
        Finally
            modPswSql = strPsw
            modstrcnnBDOpe = strCnn
        End Try
    End Sub

    <Fact>
    Public Sub Imprimir_elige_el_reporte_por_nivel_costo_y_resumen()
        ' 12 prints in the loop, one more print and two graphs add 15 security records.
        Dim intAntes As Integer = Registros_seguridad()
        Using frm = Abrir()
            Dim tipos As New List(Of Type)
            ' Three costing modes times four categories give the 12 report types checked below, in
            ' that order.
            For Each intCto As Integer In {0, 1, 2}           ' sin costo, costeado resumen, costeado detalle
                frm.chkCto.Checked = (intCto > 0)
                frm.chkRes.Checked = (intCto = 1)
                For intCat As Integer = 0 To 3
                    frm.cmbCat.SelectedIndex = intCat
                    Dim rpt = ConVentanas(Sub() Boton(frm, 4)).Single().Reporte
                    tipos.Add(rpt.GetType())
                    Assert.Equal(4, CType(rpt.Origen, DataTable).Rows.Count)
                Next
            Next
            Assert.Equal({GetType(cyrFecPlu1), GetType(cyrFecPlu2), GetType(cyrFecPlu3), GetType(cyrFecPlu),
                          GetType(cyrFecSup), GetType(cyrFecCat), GetType(cyrFecSub), GetType(cyrFecPluc4),
                          GetType(cyrFecPluc1), GetType(cyrFecPluc2), GetType(cyrFecPluc3), GetType(cyrFecPluc4)}, tipos.ToArray())
            ' The costed prints computed the costs first.
            Assert.Equal(27.25D, CDec(Renglon(frm, "11001")("aCto")))
            ' After the loop the form is costed, not summarised, on category 3, so this print is
            ' again cyrFecPluc4.
            Dim rpt44 = ConVentanas(Sub() Boton(frm, 4)).Single().Reporte
            Assert.Equal("PLUS", rpt44.Parametros("Categoria"))
            Assert.EndsWith("  -  Todo", CStr(rpt44.Parametros("RangoFechas")))
            Assert.IsType(Of cyrGrafFecPlu)(ConVentanas(Sub() Boton(frm, 6)).Single().Reporte)
            Assert.IsType(Of cyrGrafFecPlu2)(ConVentanas(Sub() Boton(frm, 8)).Single().Reporte)
        End Using
        Assert.Equal(intAntes + 15, Registros_seguridad())
    End Sub

End Class
