''' <summary>
''' Accounting (frmAud_BalGrl, frmAud_EdoResAnu2, frmAud_ManCtaRes, frmAud_ConsultarSubCta) on a chart
''' of accounts, a journal and layouts the test inserts. Operating month March 2026:
''' opening 10,000 cash / capital; January sale 5,000; February purchase 3,000 on credit and cost 2,000;
''' March expenses 500; April sale 999 (after the operating month). Result up to March: 2,500.
''' </summary>
Public Class ContabilidadTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from the data Datos writes
    ''' to the operating accounting database; tests that change CntPrm or add lines rely on this
    ''' reset.
    ''' </summary>
    Public Sub New()
        Iniciar()
        Datos(modstrBDCnt)
    End Sub

    ''' <summary>
    ''' Shared so a test can load the same chart, journal and layouts into another year's database.
    ''' The six tables are emptied first, so the inserts below never meet rows left by an earlier
    ''' test.
    ''' </summary>
    Friend Shared Sub Datos(ByVal strBD As String)
        For Each strTabla In {"CntPrm", "CntCta", "CntPol", "CntMov", "CntEfi", "CntEdr"}
            Sql(strBD, "DELETE FROM " & strTabla)
        Next
        ' Operating month '3' gives Marzo; FolMay 34 is printed as folio 000034; Tc01 to Tc03 (20,
        ' 20, 25) are the dollar rates for January to March; CtaRes names the sub-account the
        ' balance sheet looks up for the result.
        Sql(strBD, "INSERT INTO CntPrm (CntPrm_Cve, CntPrm_MesOpe, CntPrm_FolDia, CntPrm_FolMay, CntPrm_Dom, CntPrm_Rfc, CntPrm_CtaRes, " &
            "CntPrm_Tc01, CntPrm_Tc02, CntPrm_Tc03, CntPrm_ResIng, CntPrm_ResCto, CntPrm_ResGto, CntPrm_ResRes) " &
            "VALUES ('0001','3',12,34,'Av. Reforma 1','RPR010101AAA','3105 0001',20,20,25,'002','004','006','007')")
        ' Accounts and sub-accounts share this table; a sub-account key is the account key, a
        ' space and four digits, which the account form splits into txtCc1 and txtCc2.
        Sql(strBD, "INSERT INTO CntCta VALUES ('1101','Caja'),('1101 0001','Caja general'),('1201','Inventarios'),('2101','Proveedores'),('3101','Capital social')," &
            "('3105','Resultado del ejercicio'),('3105 0001','Resultado del ejercicio actual'),('4101','Ventas'),('5101','Costo de ventas'),('5201','Gastos de operación')")
        ' The second value is the entry's month: DI0005 falls in April, after the operating month,
        ' so its 999 shows in none of the figures expected up to March.
        Sql(strBD, "INSERT INTO CntPol VALUES ('PA0001','01','Apertura'),('DI0001','01','Venta'),('DI0002','02','Compra'),('DI0003','02','Costo'),('DI0004','03','Gastos'),('DI0005','04','Venta')")
        ' Cash up to March is 10,000 + 5,000 - 500 = 14,500, and inventory is 3,000 - 2,000 =
        ' 1,000, giving 15,500 of assets. The result is 5,000 - 2,000 - 500 = 2,500.
        Sql(strBD, "INSERT INTO CntMov (CntMov_Cve, CntMov_Cta, CntMov_Deb, CntMov_Hab) VALUES " &
            "('PA0001','1101 0001',10000,0),('PA0001','3101',0,10000),('DI0001','1101 0001',5000,0),('DI0001','4101',0,5000)," &
            "('DI0002','1201',3000,0),('DI0002','2101',0,3000),('DI0003','5101',2000,0),('DI0003','1201',0,2000)," &
            "('DI0004','5201',500,0),('DI0004','1101 0001',0,500),('DI0005','1101 0001',999,0),('DI0005','4101',0,999)")
        ' Balance sheet: assets on the left, liabilities and equity on the right.
        Sql(strBD, "INSERT INTO CntEfi VALUES " &
            "('001','0','1101',NULL,NULL,NULL, '0','2101',NULL,NULL,NULL)," &
            "('002','0','1201',NULL,NULL,NULL, '1',NULL,'Total pasivo','02','2101')," &
            "('003','1',NULL,'Total activo','01','1101+1201', '0','3101',NULL,NULL,NULL)," &
            "('004','3',NULL,NULL,NULL,NULL, '0','3105',NULL,NULL,NULL)," &
            "('005','3',NULL,NULL,NULL,NULL, '1',NULL,'Total capital','03','3101+3105')," &
            "('006','3',NULL,NULL,NULL,NULL, '2',NULL,'Total pasivo y capital',NULL,'02+03')")
        Sql(strBD, "INSERT INTO CntEdr VALUES " &
            "('001',1,'0','4101','Ventas',NULL,NULL),('002',1,'1',NULL,'Total ingresos','01','4101')," &
            "('003',2,'0','5101','Costo de ventas',NULL,NULL),('004',2,'1',NULL,'Total costo','02','5101')," &
            "('005',3,'0','5201','Gastos de operación',NULL,NULL),('006',3,'1',NULL,'Total gastos','03','5201')," &
            "('007',4,'2',NULL,'Resultado',NULL,'01-02-03')")
    End Sub

    ''' <summary>
    ''' Counts the activity log rows; tests compare the count before and after a job to see how many
    ''' entries it wrote.
    ''' </summary>
    Private Shared Function Bitacora() As Integer
        Return Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count
    End Function

    ''' <summary>
    ''' The newest log entry is the one with the highest OpeSeg_Id; Rows(0) throws when the log is
    ''' empty.
    ''' </summary>
    Private Shared Function Ultima_Actividad() As String
        Return CStr(Sql(modstrBDOpe, "SELECT OpeSeg_Actividad FROM OpeSeguridad ORDER BY OpeSeg_Id DESC LIMIT 1").Rows(0)(0))
    End Function

    ''' <summary>
    ''' Single throws unless exactly one row of the report's table has that aOrd, so a duplicated or
    ''' missing line fails here.
    ''' </summary>
    Private Shared Function Fila(ByVal rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal strOrd As String) As DataRow
        Return CType(rpt.Origen, DataTable).Select("aOrd = '" & strOrd & "'").Single()
    End Function

    ''' <summary>
    ''' Reads the form's private DataView davCdx, the table its prints take, rather than what the
    ''' grid happens to show.
    ''' </summary>
    Private Shared Function Renglon(ByVal frm As frmAud_EdoResAnu2, ByVal strOrd As String) As DataRowView
        Return CType(Campo(frm, "davCdx"), DataView).Cast(Of DataRowView).Single(Function(r) CStr(r("aOrd")) = strOrd)
    End Function

    ' ---------- frmAud_BalGrl ----------

    <Fact>
    Public Sub Balance_muestra_activo_pasivo_capital_y_resultado_del_mes()
        Using frm As New frmAud_BalGrl
            frm.Show()
            ' Assets are 14,500 cash plus 1,000 inventory; capital is 10,000 plus the 2,500
            ' result; liabilities plus capital come to 3,000 + 12,500 = 15,500, equal to assets.
            Assert.Equal("15,500.00", frm.lblAct.Text)
            Assert.Equal("3,000.00", frm.lblPas.Text)
            Assert.Equal("2,500.00", frm.lblRes.Text)
            Assert.Equal("12,500.00", frm.lblCap.Text)
            Assert.Equal("15,500.00", frm.lblPasCap.Text)
            Assert.Equal("Marzo", frm.lblNomMes.Text)
            ' The two asset accounts in CntEfi are 1101 and 1201.
            Assert.Equal(2, CType(frm.grdAct.DataSource, DataView).Count)
        End Using
    End Sub

    <Fact>
    Public Sub Balance_imprime_el_formato_lleno_y_registra_la_impresion()
        Dim intAntes As Integer = Bitacora()
        Using frm As New frmAud_BalGrl
            frm.Show()
            ' Button 2 prints; the only window recorded is the report window, whose document the
            ' asserts read.
            Dim rpt = ConVentanas(Sub() Boton(frm, 2)).Single().Reporte
            Assert.IsType(Of cyrBalGrlC)(rpt)
            Assert.Equal(14500D, CDec(Fila(rpt, "001")("aTot1")))
            Assert.Equal("Caja", Fila(rpt, "001")("aNom1"))
            Assert.Equal(15500D, CDec(Fila(rpt, "003")("aTot1")))
            Assert.Equal(3000D, CDec(Fila(rpt, "002")("aTot2")))
            Assert.Equal(2500D, CDec(Fila(rpt, "004")("aTot2")))          ' result account line
            Assert.Equal(12500D, CDec(Fila(rpt, "005")("aTot2")))         ' capital formula adds the result
            Assert.Equal(15500D, CDec(Fila(rpt, "006")("aTot2")))         ' subtotal: liabilities + capital
            Assert.Equal("", Fila(rpt, "004")("aNom1"))             ' blank line
            Assert.Equal("Marzo 2026", rpt.Parametros("MesOpeNom"))
            ' Padded to six digits from CntPrm_FolMay 34.
            Assert.Equal("000034", rpt.Parametros("Folio"))
        End Using
        ' Logged before (with the catalogue's text, as the code does) and after the print.
        Assert.Equal(intAntes + 2, Bitacora())
        Assert.Equal("Reporte: Balance General. ", Ultima_Actividad())
    End Sub

    <Fact>
    Public Sub Balance_grafica_de_pastel_de_la_situacion_financiera()
        Using frm As New frmAud_BalGrl
            frm.Show()
            Dim rpt = ConVentanas(Sub() Boton(frm, 4)).Single().Reporte
            Assert.IsType(Of cyrSitFinGraf2)(rpt)
            Dim datGsf = CType(rpt.Origen, DataTable)
            ' The four slices are assets 15,500, liabilities 3,000, capital without the result
            ' 10,000, and the result 2,500.
            Assert.Equal({15500D, 3000D, 10000D, 2500D}, datGsf.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("aTot"))).ToArray())
            Assert.Equal("Activo", datGsf.Rows(0)("aNom"))
        End Using
        Assert.Equal("Reporte: Gráfica de Pastel. Balance General. ", Ultima_Actividad())
    End Sub

    <Fact>
    Public Sub Balance_cambia_a_la_base_de_otro_ano_y_la_restituye_al_cerrar()
        ' The other year's database is named from modClaveLicencia and the year; it gets the same
        ' data, with the January sale doubled below.
        Dim strBD2025 As String = "BDCnt_" & modClaveLicencia & "_2025"
        Datos(strBD2025)
        Sql(strBD2025, "UPDATE CntMov SET CntMov_Deb = CntMov_Deb * 2, CntMov_Hab = CntMov_Hab * 2 WHERE CntMov_Cve = 'DI0001'")
        Dim strCnnAntes As String = modstrcnnBDCnt
        Dim frm As New frmAud_BalGrl
        frm.Show()
        ' A year without database: error shown, the figures and the connection stay.
        frm.cmbAno.SelectedItem = "2031"
        ' 2031 has no database, so the error provider flags the year box while the year label and
        ' the connection stay on 2026.
        Assert.Equal("No existe la Base de Datos", frm.ErrorProv.GetError(frm.cmbAno))
        Assert.Equal(strCnnAntes, modstrcnnBDCnt)
        Assert.Equal("2026", frm.lblAno.Text)
        ' 2025: sale of 10,000 in January.
        frm.cmbAno.SelectedItem = "2025"
        Assert.Equal("", frm.ErrorProv.GetError(frm.cmbAno))
        Assert.Equal("2025", frm.lblAno.Text)
        ' With the 10,000 sale, assets are 10,000 + 10,000 - 500 + 1,000 = 20,500 and the result
        ' is 10,000 - 2,000 - 500 = 7,500.
        Assert.Equal("20,500.00", frm.lblAct.Text)
        Assert.Equal("7,500.00", frm.lblRes.Text)
        Assert.Equal(strBD2025, modstrBDCnt)
        ' Closing must put back the year and the connection changed above, because later tests
        ' read the same module globals.
        frm.Close()
        frm.Dispose()
        Assert.Equal("2026", modAno)
        Assert.Equal(strCnnAntes, modstrcnnBDCnt)
    End Sub

    <Fact>
    Public Sub Balance_conserva_el_capital_tras_imprimir_y_toma_el_mes_del_otro_ano()
        Dim strBD2025 As String = "BDCnt_" & modClaveLicencia & "_2025"
        Datos(strBD2025)
        Sql(strBD2025, "UPDATE CntPrm SET CntPrm_MesOpe = '12'")
        Dim frm As New frmAud_BalGrl
        frm.Show()
        ConVentanas(Sub() Boton(frm, 2))
        ' Printing must leave the capital at 10,000 + 2,500; adding the result a second time would
        ' show 15,000.00.
        Assert.Equal("12,500.00", frm.lblCap.Text)                  ' capital + result, as on opening
        frm.cmbAno.SelectedItem = "2025"
        ' The month comes from the 2025 CntPrm, which holds 12.
        Assert.Equal("Diciembre", frm.lblNomMes.Text)
        Assert.Equal("Diciembre 2025", ConVentanas(Sub() Boton(frm, 2)).Single().Reporte.Parametros("MesOpeNom"))
        frm.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Balance_sin_cuenta_de_resultados_abre_la_forma_de_la_cuenta_y_se_cierra()
        Dim strCnnAntes As String = modstrcnnBDCnt
        ' 3105 0009 is not in CntCta, so the balance form cannot find its result account.
        Sql(modstrBDCnt, "UPDATE CntPrm SET CntPrm_CtaRes = '3105 0009'")
        ' Cleared so that Marzo in the opened form can only come from the balance form setting it.
        modNomMes = ""
        Dim strMes As String = Nothing
        Dim frm As New frmAud_BalGrl
        ' The callback runs on each modal window before ConVentanas closes it, and it keeps the
        ' month label of the account form.
        Dim ventanas = ConVentanas(Sub() frm.Show(), Sub(v) If TypeOf v Is frmAud_ManCtaRes Then strMes = CType(v, frmAud_ManCtaRes).lblNomMes.Text)
        Assert.Equal("Marzo", strMes)                               ' the month it shows
        ' The distinct titles, in order of first appearance, are the refusal message (its title
        ' keeps a trailing space) and then the account form.
        Assert.Equal({"Consulta no autorizada ", "Sistema Auditoria de Operación - Definir Cuenta de Resultado del Ejercicio"}, ventanas.Select(Function(v) v.Titulo).Distinct().ToArray())
        ' The form closed itself, so it is not shown.
        Assert.False(frm.Visible)
        frm.Dispose()
        ' It closes itself inside Load: the connection it restores on close is the one it started with.
        Assert.Equal(strCnnAntes, modstrcnnBDCnt)
        Assert.Equal("2026", modAno)
    End Sub

    ' ---------- frmAud_EdoResAnu2 ----------

    <Fact>
    Public Sub Estado_de_resultados_calcula_cada_mes_hasta_el_elegido()
        Using frm As New frmAud_EdoResAnu2
            frm.Show()
            ' CntPrm_MesOpe '3' selects index 2, because January is index 0.
            Assert.Equal(2, frm.cmbMes.SelectedIndex)                ' March, from CntPrm
            ' Button 8 calculates, and it is disabled afterwards.
            Boton(frm, 8)
            Assert.False(frm.tbaPrincipal.Buttons(8).Enabled)
            Dim r = Renglon(frm, "007")                             ' Resultado
            ' April holds 0 because its 999 sale falls after March; the total is 5,000 - 2,000 -
            ' 500 = 2,500.
            Assert.Equal({5000D, -2000D, -500D, 0D}, {CDec(r("Ene")), CDec(r("Feb")), CDec(r("Mar")), CDec(r("Abr"))})
            Assert.Equal(2500D, CDec(r("Tot")))
            Assert.Equal(5000D, CDec(Renglon(frm, "001")("Tot")))   ' April's sale is after the month
            Assert.Equal(2000D, CDec(Renglon(frm, "004")("Feb")))
        End Using
    End Sub

    <Fact>
    Public Sub Estado_de_resultados_imprime_ya_calculado_en_pesos_y_en_dolares()
        Dim intAntes As Integer = Bitacora()
        Using frm As New frmAud_EdoResAnu2
            frm.Show()
            ' Calcular still pending: the print calculates first.
            Dim rpt = ConVentanas(Sub() Boton(frm, 2)).Single().Reporte
            Assert.IsType(Of cyrEdoResAnu)(rpt)
            Assert.Equal(2500D, CDec(Fila(rpt, "007")("Tot")))
            Assert.Equal(-2000D, CDec(Fila(rpt, "007")("Feb")))
            Assert.Equal("", rpt.Parametros("Moneda"))
            Assert.Equal("2026", rpt.Parametros("Ano"))
            ' Dollars: each month at its rate (20, 20, 25).
            frm.chkDll.Checked = True
            rpt = ConVentanas(Sub() Boton(frm, 2)).Single().Reporte
            ' Each month's pesos are divided by that month's rate: January 5,000 / 20 = 250,
            ' February -2,000 / 20 = -100, March -500 / 25 = -20, for a total of 130.
            Assert.Equal(250D, CDec(Fila(rpt, "001")("Ene")))
            Assert.Equal(-100D, CDec(Fila(rpt, "007")("Feb")))
            Assert.Equal(-20D, CDec(Fila(rpt, "007")("Mar")))
            Assert.Equal(130D, CDec(Fila(rpt, "007")("Tot")))
            Assert.Equal("Dólares", rpt.Parametros("Moneda"))
        End Using
        ' The two prints add two log entries, and the last one names the dollar print.
        Assert.Equal(intAntes + 2, Bitacora())
        Assert.Equal("Reporte: Estado de Resultados Anual. Dólares", Ultima_Actividad())
    End Sub

    <Fact>
    Public Sub Estado_de_resultados_con_dolares_marcados_imprime_y_calcula_en_dolares()
        Using frm As New frmAud_EdoResAnu2
            frm.Show()
            frm.chkDll.Checked = True
            ' Calcular still pending: the print recalculates and converts.
            Dim rpt = ConVentanas(Sub() Boton(frm, 2)).Single().Reporte
            Assert.Equal(250D, CDec(Fila(rpt, "001")("Ene")))
            Assert.Equal(130D, CDec(Fila(rpt, "007")("Tot")))
            Assert.Equal("Dólares", rpt.Parametros("Moneda"))
            ' Calculating after the print shows the same dollar figures in the grid.
            Boton(frm, 8)
            Assert.Equal({250D, -100D, -20D}, {CDec(Renglon(frm, "007")("Ene")), CDec(Renglon(frm, "007")("Feb")), CDec(Renglon(frm, "007")("Mar"))})
            Assert.Equal(130D, CDec(Renglon(frm, "007")("Tot")))
        End Using
    End Sub

    <Fact>
    Public Sub Estado_de_resultados_grafica_de_barras_del_grupo_del_renglon()
        Using frm As New frmAud_EdoResAnu2
            frm.Show()
            Boton(frm, 8)
            frm.grdCdx.CurrentRowIndex = 2                          ' Costo de ventas, group 2
            Invocar(frm, "grdCdx_DoubleClick", frm.grdCdx, EventArgs.Empty)
            Dim rpt = ConVentanas(Sub() Boton(frm, 4)).Single().Reporte
            Assert.IsType(Of cyrEdoResGraf1)(rpt)
            ' Only group 2's lines print: the cost account and its total.
            Assert.Equal({"003", "004"}, CType(rpt.Origen, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("aOrd"))).ToArray())
            Assert.Equal(2000D, CDec(Fila(rpt, "004")("Tot")))
            Assert.Equal("Costo de ventas", rpt.Parametros("Titulo"))
        End Using
        Assert.StartsWith("Reporte: Gráfica de Barras", Ultima_Actividad())
    End Sub

    <Fact>
    Public Sub Estado_de_resultados_en_dolares_la_grafica_de_barras_no_cambia_la_pantalla()
        Using frm As New frmAud_EdoResAnu2
            frm.Show()
            Boton(frm, 8)
            frm.chkDll.Checked = True
            Dim rpt = ConVentanas(Sub() Boton(frm, 4)).Single().Reporte    ' row 0: Ventas, group 1
            Assert.Equal(250D, CDec(Fila(rpt, "001")("Ene")))
            Dim davGrid = CType(frm.grdCdx.DataSource, DataView)
            ' The dollar chart must not convert the grid again: January stays 5,000 / 20 = 250,
            ' not 250 / 20 = 12.5.
            Assert.Equal(250D, CDec(davGrid(0)("Ene")))                ' the grid keeps its dollars
            Assert.Same(davGrid, Campo(frm, "davCdx"))                  ' what later prints use
        End Using
    End Sub

    <Fact>
    Public Sub Estado_de_resultados_grafica_de_pastel_en_pesos_y_en_dolares()
        Using frm As New frmAud_EdoResAnu2
            frm.Show()
            Boton(frm, 8)
            Dim Totales = Function(rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument) CType(rpt.Origen, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CDec(r("aTot"))).ToArray()
            Dim rpt1 = ConVentanas(Sub() Boton(frm, 6)).Single().Reporte
            Assert.IsType(Of cyrEdoResGraf2)(rpt1)
            ' In pesos the chart has income 5,000, cost 2,000, expenses 500 and result 2,500.
            Assert.Equal({5000D, 2000D, 500D, 2500D}, Totales(rpt1))  ' income, cost, expenses, result
            Assert.Equal("Marzo", rpt1.Parametros("MesOpeNom"))
            frm.chkDll.Checked = True
            Dim rpt2 = ConVentanas(Sub() Boton(frm, 6)).Single().Reporte
            ' In dollars it has income 250, expenses 2,000 / 20 + 500 / 25 = 120, and profit 250 -
            ' 120 = 130.
            Assert.Equal({250D, 120D, 130D}, Totales(rpt2).Take(3).ToArray())   ' income, expenses, profit
        End Using
        Assert.StartsWith("Reporte: Gráfica de Pastel de Estados de Resultados.", Ultima_Actividad())
    End Sub

    <Fact>
    Public Sub Estado_de_resultados_un_mes_sin_tipo_de_cambio_vale_cero_en_dolares()
        ' February's rate of 0 makes its dollar figures 0 instead of stopping the calculation.
        Sql(modstrBDCnt, "UPDATE CntPrm SET CntPrm_Tc02 = 0")
        Using frm As New frmAud_EdoResAnu2
            frm.Show()
            Boton(frm, 8)
            frm.chkDll.Checked = True
            ' The result is 250 + 0 - 20 = 230.
            Assert.Equal({250D, 0D, -20D, 230D}, {"Ene", "Feb", "Mar", "Tot"}.Select(Function(c) CDec(Renglon(frm, "007")(c))).ToArray())
            Dim rpt = ConVentanas(Sub() Boton(frm, 6)).Single().Reporte
            ' Expenses keep only March's 500 / 25 = 20.
            Assert.Equal({250D, 20D, 230D}, CType(rpt.Origen, DataTable).Rows.Cast(Of DataRow).Take(3).Select(Function(r) CDec(r("aTot"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Estado_de_resultados_un_subtotal_no_suma_la_casilla_cero()
        ' A formula line without a slot number writes slot 0; the subtotal "01-02-03" must not add it.
        Sql(modstrBDCnt, "INSERT INTO CntEdr VALUES ('000',4,'1',NULL,'Ventas (informativo)',NULL,'4101')")
        Using frm As New frmAud_EdoResAnu2
            frm.Show()
            Boton(frm, 8)
            ' The informative line computes 4101's January 5,000, yet the subtotal still gives
            ' 5,000 for January and 2,500 in total, so slot 0 is not added.
            Assert.Equal(5000D, CDec(Renglon(frm, "000")("Ene")))
            Assert.Equal(2500D, CDec(Renglon(frm, "007")("Tot")))
            Assert.Equal(5000D, CDec(Renglon(frm, "007")("Ene")))
        End Using
    End Sub

    ' ---------- frmAud_ManCtaRes and frmAud_ConsultarSubCta ----------

    ''' <summary>The operating month its callers (BalGrl, the menu) set before opening it.</summary>
    Private Shared Function Abrir_CtaRes() As frmAud_ManCtaRes
        modMesOpe = "3"
        modNomMes = "Marzo"
        Dim frm As New frmAud_ManCtaRes
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub Cuenta_de_resultados_busca_por_clave_graba_y_se_vuelve_a_leer()
        Dim intAntes As Integer = Bitacora()
        Dim frm = Abrir_CtaRes()
        Assert.Equal("3105", frm.txtCc1.Text)
        Assert.Equal("0001", frm.txtCc2.Text)
        Assert.Equal("Resultado del ejercicio actual", frm.lblDes1.Text)
        ' Typing an account key looks it up at once.
        frm.txtCc1.Text = "1101"
        Assert.Equal("Caja", frm.lblDes1.Text)
        ' txtCc2 already holds 0001, and setting Text to its current value raises no TextChanged,
        ' so the box is emptied first to force the lookup of 1101 0001.
        frm.txtCc2.Text = ""
        frm.txtCc2.Text = "0001"
        Assert.Equal("Caja general", frm.lblDes1.Text)
        ' Button 4 saves and closes the form.
        Boton(frm, 4)
        Assert.False(frm.Visible)
        Assert.Equal("1101 0001", Sql(modstrBDCnt, "SELECT CntPrm_CtaRes FROM CntPrm WHERE CntPrm_Cve = '0001'").Rows(0)(0))
        Assert.Equal("1101 0001", modCtaRes)
        ' The change writes one log entry, which names the saved key.
        Assert.Equal(intAntes + 1, Bitacora())
        Assert.Equal("Modificación: Cuenta de Resultados. 1101 0001", Ultima_Actividad())
        frm.Dispose()
        ' A fresh form reads the saved account back from the database.
        Using frm2 As New frmAud_ManCtaRes
            frm2.Show()
            Assert.Equal("1101", frm2.txtCc1.Text)
            Assert.Equal("Caja general", frm2.lblDes1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Cuenta_de_resultados_borra_una_subcuenta_que_no_existe()
        Using frm = Abrir_CtaRes()
            ' 9999 does not exist under 3105, so the box is emptied and the account is kept.
            frm.txtCc2.Text = "9999"
            Assert.Equal("", frm.txtCc2.Text)
            Assert.Equal("3105", frm.txtCc1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Cuenta_de_resultados_se_elige_del_catalogo_de_cuentas_de_balance()
        Using frm = Abrir_CtaRes()
            Dim lstCuentas As New List(Of String)
            ' The lookup opens modally: list what it shows, search by name and double-click the row.
            Dim tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     Dim frmCta = Application.OpenForms.OfType(Of frmAud_ConsultarSubCta).FirstOrDefault()
                                     If frmCta Is Nothing OrElse Not frmCta.Visible Then Return
                                     tmr.Stop()
                                     Dim dav = CType(Campo(frmCta, "davCta"), DataView)
                                     ' Keeps every key the lookup lists before the name filter
                                     ' narrows it.
                                     lstCuentas.AddRange(dav.Cast(Of DataRowView).Select(Function(r) CStr(r("aCta"))))
                                     ' Filtering by name leaves Caja general as the row the
                                     ' double-click picks.
                                     frmCta.txtNombre.Text = "Caja"
                                     Invocar(frmCta, "grdCta_DoubleClick", frmCta.grdCta, EventArgs.Empty)
                                 End Sub
            tmr.Start()
            frm.mnuConCatCta.PerformClick()
            ' Disposed only after PerformClick returns, which is after the lookup has closed.
            tmr.Dispose()
            Assert.Equal({"1101 0001", "3105 0001"}, lstCuentas.ToArray())    ' sub-accounts of classes 1 to 3
            Assert.Equal("1101 0001", modClaveCnt)
            Assert.Equal("1101", frm.txtCc1.Text)
            Assert.Equal("0001", frm.txtCc2.Text)
            Assert.Equal("Caja general", frm.lblDes1.Text)
            ' Closed without a pick: nothing comes back and the boxes stay.
            ConVentanas(Sub() frm.mnuConCatCta.PerformClick())
            Assert.Equal("", modClaveCnt)
            Assert.Equal("1101", frm.txtCc1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Menu_abre_la_cuenta_de_resultados_con_el_mes_de_la_contabilidad()
        ' Cleared so the month must come from the accounting database, which stores '3'; the menu
        ' pads it to 03.
        modMesOpe = Nothing
        Using frm As New frmAud_Menu
            Dim ventanas = ConVentanas(Sub() frm.mnuCtaRes.PerformClick())
            Assert.Equal("Sistema Auditoria de Operación - Definir Cuenta de Resultado del Ejercicio", ventanas.Single().Titulo)
        End Using
        Assert.Equal("03", modMesOpe)
        Assert.Equal("Marzo", modNomMes)
    End Sub

End Class
