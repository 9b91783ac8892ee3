''' <summary>
''' Recipe costs (frmAud_Recetario) and the cost audit (frmAud_Auditar) on supplies, a basic, recipes and
''' PLUs the test inserts. Parameters: tool use 3 %, overheads 10 %, IVA 16 %, cost targets 20-40 %.
''' </summary>
Public Class CostosTests

    ''' <summary>
    ''' Every test gets this fresh data. OpePrm is cleared with the other tables, so Leer_Parametros
    ''' reads only the row inserted here.
    ''' </summary>
    Public Sub New()
        Iniciar()
        ' All rows of these nine tables are deleted, so the recipe lists, counts and costs below
        ' come from these inserts alone.
        For Each strTabla In {"OpePrm", "OpeIns", "OpeBas", "OpeRec", "OpeCdx", "OpeGpo", "OpeStk", "OpePlu", "OpeSel"}
            Sql(modstrBDOpe, "DELETE FROM " & strTabla)
        Next
        ' @p0 is a 75-character string of zeros whose last character alone is "1", passed as a
        ' query parameter.
        Sql(modstrBDOpe, "INSERT INTO OpePrm (OpePrm_Cve, OpePrm_UsoHer, OpePrm_Ind, OpePrm_Iva, OpePrm_PctoMin, OpePrm_PctoMax, OpePrm_VecCom) VALUES ('0001', 3, 10, 16, 20, 40, @p0)", StrDup(74, "0") & "1")
        ' Supply costs by key: 100001 is 20, 100002 is 30, 100003 is 18, 100004 is 25, 200001 is
        ' 50 and 300001 is 10.
        Sql(modstrBDOpe, "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco) VALUES ('100001','Harina','kg',20), ('100002','Azucar','kg',30), ('100003','Leche','lt',18), ('100004','Salsa','lt',25), ('200001','Cocinero','hr',50), ('300001','Horno','hr',10)")
        ' Basic 400001 has a yield (OpeBas_Fr) of 4, which divides its batch cost into a price per
        ' kg. Its picture is looked up as a file.
        Sql(modstrBDOpe, "INSERT INTO OpeBas (OpeBas_Cve, OpeBas_Des, OpeBas_Uni, OpeBas_Img, OpeBas_Fr) VALUES ('400001','Masa base','kg','masa.png',4)")
        ' Pastel has a price of 100, a Pmi of 5, 30 in Pc1 and selection flags '1010'. Limonada is
        ' type 1 with a price of 50. Sopa has no price.
        Sql(modstrBDOpe, "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni, OpeRec_Gpo, OpeRec_Sel, OpeRec_Img, OpeRec_Tip, OpeRec_Pmi, OpeRec_Ven, OpeRec_Pc1, OpeRec_Pc2) VALUES " &
            "('511111','Sopa del dia','pza','001','0010','sopa.png',0,0,0,0,0), ('512345','Pastel','pza','001','1010','pastel.png',0,5,100,30,35), ('554321','Limonada','vso','002','0100','',1,0,50,25,0)")
        ' Masa base: 2 kg harina + 1 lt leche = 58 for a batch of 4 kg, 14.50 a kg.
        Sql(modstrBDOpe, "INSERT INTO OpeCdx VALUES ('400001','100001',2,0), ('400001','100003',1,0), " &
            "('512345','400001',0.5,10), ('512345','100002',0.2,0), ('512345','200001',0.5,0), ('512345','300001',1,0), " &
            "('554321','100002',0.1,0), ('511111','100003',0.3,0), ('511111','100004',0.1,0)")
        ' Salsa is produced by group 010 from harina and leche.
        Sql(modstrBDOpe, "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc, OpeGpo_Ins, OpeGpo_Can) VALUES ('010','Produccion salsa','100004',2)")
        ' Groups 001 and 002 hold the recipes; group 010 only produces salsa.
        Sql(modstrBDOpe, "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES ('001','Cocina'), ('002','Barra')")
        Sql(modstrBDOpe, "INSERT INTO OpeSel (OpeSel_Clave, OpeSel_Desc) VALUES ('001','Menu del dia'), ('003','Temporada')")
        ' Group 010 uses 1.5 of harina and 0.5 of leche to make its quantity of 2.
        Sql(modstrBDOpe, "INSERT INTO OpeStk VALUES ('010','100001',0,1.5), ('010','100003',0,0.5)")
        ' Each recipe key is a 5 followed by its PLU key, as 512345 with PLU 12345; no recipe
        ' matches 22222, 91234 or 1234.
        Sql(modstrBDOpe, "INSERT INTO OpePlu VALUES ('12345','Pastel',100,100), ('54321','Limonada',50,50), ('22222','Cafe',20,20), ('91234','Cargo',1,1), ('1234','Corto',1,1)")
        ' The parameters are read after their row is inserted, so the module values hold 3, 10,
        ' 16, 20 and 40.
        Leer_Parametros()
        ' Twenty "1"s enable every option the recetario checks; one test replaces this string with
        ' its own.
        modOpciones = StrDup(20, "1")
    End Sub

    Private Function Recetario() As frmAud_Recetario
        ' These module values are reset before each new form, because the form reads them when it
        ' opens.
        modRepRec = 28
        modStaRep = 0
        Dim frm As New frmAud_Recetario
        frm.Show()
        Return frm
    End Function

    Private Function Receta(ByVal frm As frmAud_Recetario, ByVal strCve As String) As DataRowView
        Return CType(Campo(frm, "davRec"), DataView).Cast(Of DataRowView).Single(Function(r) CStr(r("aCve")) = strCve)
    End Function

    Private Function Claves(ByVal frm As frmAud_Recetario) As String
        ' The keys are joined with commas in view order, giving an empty string when the filter
        ' leaves nothing.
        Return String.Join(",", CType(Campo(frm, "davRec"), DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("aCve"))))
    End Function

    Private Function Filas(ByVal grd As Object) As List(Of DataRowView)
        ' The grid is taken late-bound, and its DataSource must be a DataView.
        Return CType(grd.DataSource, DataView).Cast(Of DataRowView).ToList()
    End Function

    Private Function Bitacora() As Integer
        ' Tests compare the OpeSeguridad row count before and after an action to see how many log
        ' entries it wrote.
        Return Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count
    End Function

    <Fact>
    Public Sub Al_abrir_costea_cada_receta()
        Using frm = Recetario()
            Assert.Equal("Sistema de Costos - Analizar Recetas", frm.Text)
            Dim r = Receta(frm, "512345")
            ' Map = 0.5 * 1.1 * 58 / 4 + 0.2 * 30; Mao = 25; Equ = 10; Cmi = 5 % Mao; Cuh = 3 % Mao; Cin = 10 % Map.
            Assert.Equal({13.975D, 25D, 10D, 48.975D, 1.25D, 0.75D, 1.3975D, 52.3725D, 52.3725D, 116D},
                         {r("aCmp"), r("aCmo"), r("aCeq"), r("aCdi"), r("aCmi"), r("aCuh"), r("aCin"), r("aCun"), r("aPoc"), r("aVei")}.Select(Function(o) Math.Round(CDec(o), 4)))
            ' Cun is 48.975 + 1.25 + 0.75 + 1.3975 = 52.3725, which over the price of 100 gives an
            ' aPoc of 52.3725. aVei is 100 plus 16 % IVA = 116. aVi1 is 52.3725 / 30 % = 174.575,
            ' plus 16 % = 202.507.
            Assert.Equal(202.507D, Math.Round(CDec(r("aVi1")), 3))
            ' Limonada: 0.1 × 30 = 3 of material plus 10 % overheads makes 3.3, which is 6.6 % of
            ' its price of 50.
            Assert.Equal(6.6D, Math.Round(CDec(Receta(frm, "554321")("aPoc")), 4))
            Assert.True(frm.tbaPrincipal.Buttons(4).Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Muestra_las_lineas_de_la_receta_y_del_basico()
        Using frm = Recetario()
            ' Moving the current row loads that recipe's lines into grdCdx.
            frm.grdIns.CurrentRowIndex = 1                       ' Pastel
            Assert.Equal("RECETA   -   Pastel", frm.grdCdx.CaptionText)
            Dim lineas = Filas(frm.grdCdx)
            ' The line costs 7.975 + 6 + 25 + 10 add up to the direct cost of 48.975, so the
            ' basic's aExt already includes its 10 % waste.
            Assert.Equal(48.975D, lineas.Sum(Function(l) CDec(l("aExt"))))
            Dim masa = lineas.Single(Function(l) CStr(l("aIns")) = "400001")
            ' A basic's aPan is its batch cost over its yield: (2 × 20 + 1 × 18) / 4 = 14.5.
            Assert.Equal(14.5D, CDec(masa("aPan")))
            frm.grdCdx.CurrentRowIndex = lineas.IndexOf(masa)
            ' Clicking a line that is a basic fills grdCdxBas with that basic's own lines.
            Invocar(frm, "grdCdx_Click", frm.grdCdx, EventArgs.Empty)
            Assert.Equal("BASICO   -   Masa base   -   Fr: 4.0000", frm.grdCdxBas.CaptionText)
            ' These are 2 × 20 for harina and 1 × 18 for leche.
            Assert.Equal({40D, 18D}, Filas(frm.grdCdxBas).Select(Function(l) CDec(l("aExt"))))
            Assert.Equal("400001", modClaveBas)
            Assert.Null(frm.picBas.Image)                       ' masa.png is not on disk
        End Using
    End Sub

    <Fact>
    Public Sub Un_insumo_producido_muestra_su_grupo_de_produccion()
        Using frm = Recetario()
            frm.grdIns.CurrentRowIndex = 0                       ' Sopa del dia
            frm.grdCdx.CurrentRowIndex = 1                       ' Salsa
            Invocar(frm, "grdCdx_Click", frm.grdCdx, EventArgs.Empty)
            ' For a produced supply, the caption shows the group's quantity of 2 as Fr, with two
            ' decimals.
            Assert.Equal("INSUMO PRODUCIDO   -   Salsa   -   Fr: 2.00", frm.grdCdxBas.CaptionText)
            ' The lines are group 010's OpeStk quantities at supply cost: 1.5 × 20 = 30 and 0.5 ×
            ' 18 = 9.
            Assert.Equal({"100001:30", "100003:9"}, Filas(frm.grdCdxBas).Select(Function(l) l("aIns") & ":" & CDec(l("aExt")).ToString("0.##")))
        End Using
    End Sub

    <Fact>
    Public Sub Filtra_por_nombre_grupo_seleccion_tipo_y_porcentaje_de_costo()
        Using frm = Recetario()
            ' Name matching ignores case: "pas" finds Pastel.
            frm.txtNombre.Text = "pas"
            Assert.Equal("512345", Claves(frm))
            frm.txtNombre.Text = "zz"
            Assert.Equal("", Claves(frm))
            ' An empty list leaves no current row.
            Assert.Equal(-1, frm.grdIns.CurrentRowIndex)
            frm.txtNombre.Text = "pasta 50% sal"                 ' a typed % is taken literally
            Assert.Equal("", Claves(frm))
            frm.txtNombre.Text = ""
            frm.txtGpo.Text = "001"
            ' The group and selection filters take effect on Enter.
            Invocar(frm, "txtGpo_KeyDown", frm.txtGpo, New KeyEventArgs(Keys.Enter))
            Assert.Equal("511111,512345", Claves(frm))
            ' Selection "1" keeps the recipes whose first OpeRec_Sel flag is "1", which is only
            ' Pastel with '1010'.
            frm.txtSel.Text = "1"
            Invocar(frm, "txtSel_KeyDown", frm.txtSel, New KeyEventArgs(Keys.Enter))
            Assert.Equal("512345", Claves(frm))
            Boton(frm, 2)                                        ' Exhibe todo
            Assert.Equal("511111,512345,554321", Claves(frm))
            frm.cmbTip.SelectedIndex = 1                         ' Bebidas
            Assert.Equal("554321", Claves(frm))
            frm.cmbTip.SelectedIndex = 5
            frm.cmbSigno.SelectedIndex = 1                       ' > 30 %
            ' With "> 30 %", Pastel at 52.37 % passes, while Limonada at 6.6 % and Sopa are left
            ' out.
            frm.cmbPorCto.SelectedIndex = 30
            Assert.Equal("512345", Claves(frm))
            frm.txtSel.Text = "0"                                ' no flag 0: the selection is left out
            Invocar(frm, "txtSel_KeyDown", frm.txtSel, New KeyEventArgs(Keys.Enter))
            Assert.Equal("512345", Claves(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Recetas_que_contienen_un_insumo_o_un_basico()
        Using frm = Recetario()
            ' txtTip and txtIns together form key 100001. The search looks inside basics, which is
            ' how Pastel is found through Masa base.
            frm.txtTip.Text = "1"
            frm.txtIns.Text = "00001"                            ' Harina, only inside Masa base
            ' Sopa is not listed even though its salsa is produced from harina, so production
            ' groups are not searched.
            Assert.Equal("512345", Claves(frm))
            Boton(frm, 2)
            frm.txtTip.Text = "1"
            frm.txtIns.Text = "00003"                            ' Leche: in Sopa and in Masa base
            Assert.Equal("511111,512345", Claves(frm))
            Boton(frm, 2)
            ' Type 4 turns the same digits into basic 400001, which only Pastel uses.
            frm.txtTip.Text = "4"
            frm.txtIns.Text = "00001"
            Assert.Equal("512345", Claves(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Las_cuatro_consultas_del_menu_contextual_llenan_su_campo()
        Using frm = Recetario()
            ' Each lookup: pick the second row of its grid (the only one of Básicos) and press Insertar.
            Dim Elegir = Sub(dlg As Form)
                             ' Each lookup form keeps one of these four grids as a private field
                             ' with a "_" prefix, and the first name found by reflection is the
                             ' grid to move.
                             Dim grd = Campo(dlg, "_" & {"grdIns", "grdBas", "grdGpo", "grdSel"}.First(Function(n) dlg.GetType().GetField("_" & n, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) IsNot Nothing))
                             ' Row 1 is the second row, and button 1 (Insertar) closes the lookup
                             ' with that row picked.
                             grd.CurrentRowIndex = 1
                             Boton(dlg, 1)
                         End Sub
            ' The second argument handles each window as it opens, so Elegir makes the pick while
            ' the lookup is shown.
            ConVentanas(Sub() Invocar(frm, "mnuIns_Click", Nothing, EventArgs.Empty), Elegir)
            Assert.Equal("100002", modClaveIns)                  ' Azucar
            Assert.Equal({"1", "00002"}, {frm.txtTip.Text, frm.txtIns.Text})
            ' Azucar appears in both Pastel and Limonada.
            Assert.Equal("512345,554321", Claves(frm))
            ' Without Elegir the lookup closes with no pick, and the earlier pick and its filter
            ' are cleared.
            ConVentanas(Sub() Invocar(frm, "mnuIns_Click", Nothing, EventArgs.Empty))
            Assert.Equal("", modClaveIns)                        ' closed without a pick
            Assert.Equal("", frm.txtIns.Text)
            ConVentanas(Sub() Invocar(frm, "mnuBas_Click", Nothing, EventArgs.Empty), Elegir)
            Assert.Equal({"4", "00001"}, {frm.txtTip.Text, frm.txtIns.Text})
            Assert.Equal("512345", Claves(frm))
            Boton(frm, 2)
            ConVentanas(Sub() Invocar(frm, "mnuGpo_Click", Nothing, EventArgs.Empty), Elegir)
            ' Group 002 holds Limonada alone.
            Assert.Equal("002", frm.txtGpo.Text)
            Assert.Equal("554321", Claves(frm))
            ' Clearing the text box drops the group filter before the selection lookup runs.
            frm.txtGpo.Text = ""
            ConVentanas(Sub() Invocar(frm, "mnuSel_Click", Nothing, EventArgs.Empty), Elegir)
            Assert.Equal("003", frm.txtSel.Text)                 ' third flag of aSel
            ' Sopa ('0010') and Pastel ('1010') both have "1" as their third flag.
            Assert.Equal("511111,512345", Claves(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Permisos_del_menu_contextual_segun_modOpciones()
        modOpciones = "111111111011"                             ' 10 = "0", 13 missing
        Using frm = Recetario()
            Assert.False(frm.mnuIns.Enabled)
            Assert.False(frm.mnuBas.Enabled)
        End Using
        ' Here only positions 10 and 13 are "1", and both menu items are enabled.
        modOpciones = "000000000100100"
        Using frm = Recetario()
            Assert.True(frm.mnuIns.Enabled)
            Assert.True(frm.mnuBas.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub La_imagen_ampliada_lleva_el_nombre_del_archivo()
        Using frm = Recetario()
            frm.grdIns.CurrentRowIndex = 1
            Dim ventanas = ConVentanas(Sub() Invocar(frm, "picRec_Click", frm.picRec, EventArgs.Empty))
            ' The enlarged picture's window is titled with the file name stored in OpeRec_Img.
            Assert.Equal("pastel.png", ventanas.Single().Titulo)
        End Using
    End Sub

    <Fact>
    Public Sub Insertar_devuelve_la_receta_elegida()
        ' There is no Using block because Insertar closes the form itself, and the test checks
        ' that it ends up disposed.
        Dim frm = Recetario()
        frm.grdIns.CurrentRowIndex = 2
        ' Button 4 stores the current recipe's key in modClaveRec; row 2 is Limonada.
        Boton(frm, 4)
        Assert.Equal("554321", modClaveRec)
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub Imprime_la_receta_con_costos_o_sin_costos()
        Dim intAntes As Integer = Bitacora()
        Using frm = Recetario()
            frm.grdIns.CurrentRowIndex = 1
            ' Ticking chkExh chooses the report with the picture.
            frm.chkExh.Checked = True
            Dim rpt = ConVentanas(Sub() Boton(frm, 6)).Single().Reporte
            Assert.EndsWith("RecetaCP1.rpt", rpt.Archivo)
            Dim lineas = CType(rpt.Origen, DataTable).Rows.Cast(Of DataRow)
            ' Pastel has four lines, and the basic's line carries its price per kg, its name and
            ' its unit.
            Assert.Equal(4, lineas.Count)
            Dim masa = lineas.Single(Function(l) CStr(l("aIns")) = "400001")
            Assert.Equal({"14.5", "Masa base", "kg"}, {CDec(masa("aPan")).ToString("0.##"), masa("aDin"), masa("aUin")})
            ' Ticking chkReceta switches to the report without costs.
            frm.chkReceta.Checked = True
            Assert.EndsWith("RecetaSP1.rpt", ConVentanas(Sub() Boton(frm, 6)).Single().Reporte.Archivo)
        End Using
        ' Each print writes one log entry, and the latest one records the picture report without
        ' cost.
        Assert.Equal(intAntes + 2, Bitacora())
        Assert.Equal("Reporte: Receta con imágen sin costo", Sql(modstrBDOpe, "SELECT OpeSeg_Actividad FROM OpeSeguridad ORDER BY OpeSeg_Id DESC LIMIT 1").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Imprime_el_recetario_una_receta_por_hoja()
        Dim intAntes As Integer = Bitacora()
        Using frm = Recetario()
            frm.chkExh.Checked = True
            Dim hojas As New List(Of String)                     ' the recipe on each sheet, as it is shown
            ' Button 8 prints the whole recetario. The callback answers Yes to the confirmation
            ' and, for every other window, records the recipe on that sheet's report.
            Dim ventanas = ConVentanas(Sub() Boton(frm, 8),
                                       Sub(v)
                                           If v.Text = "Confirmar!" Then
                                               v.DialogResult = DialogResult.Yes
                                           Else
                                               hojas.Add(CStr(Campo(v, "_CrystalReportViewer1").ReportSource.Origen.Rows(0)("aRec")))
                                           End If
                                       End Sub)
            Assert.Equal("Confirmar!", ventanas(0).Titulo)
            ' There is one sheet per recipe, in key order.
            Assert.Equal({"511111", "512345", "554321"}, hojas)
        End Using
        ' The whole run writes a single log entry.
        Assert.Equal(intAntes + 1, Bitacora())
    End Sub

    ' Issue 12: a list that went empty, recipe pictures, "contains" under a filter, PLUs without a recipe.
    <Fact>
    Public Sub Tras_vaciar_la_lista_muestra_la_receta_elegida_con_sus_imagenes()
        Dim strDir As String = Environment.CurrentDirectory
        IO.Directory.CreateDirectory("/x/SIERRA/Recetas")
        For Each strImg In {"pastel.png", "masa.png"}
            ' Real 2 × 2 PNG files give the picture boxes something to load, so they do not stay
            ' empty.
            Using bmp As New Drawing.Bitmap(2, 2)
                bmp.Save("/x/SIERRA/Recetas/" & strImg, Drawing.Imaging.ImageFormat.Png)
            End Using
        Next
        Environment.CurrentDirectory = "/x"                      ' the drive the program puts before \SIERRA\Recetas
        ' The Finally block restores the working directory even when an assert fails, so later
        ' tests run in the usual directory.
        Try
            Using frm = Recetario()
                frm.txtNombre.Text = "zz"
                frm.grdIns.Focus()                               ' a click on the empty list, then elsewhere
                frm.txtNombre.Focus()
                Boton(frm, 2)                                    ' Exhibe todo
                ' After the list was emptied and refilled, choosing a row still loads its lines
                ' and its picture.
                frm.grdIns.CurrentRowIndex = 1                   ' Pastel
                Assert.Equal("RECETA   -   Pastel", frm.grdCdx.CaptionText)
                Assert.NotNull(frm.picRec.Image)
                frm.grdCdx.CurrentRowIndex = Filas(frm.grdCdx).FindIndex(Function(l) CStr(l("aIns")) = "400001")
                Invocar(frm, "grdCdx_Click", frm.grdCdx, EventArgs.Empty)
                Assert.NotNull(frm.picBas.Image)                 ' Masa base
                Dim imgAmpliada As Drawing.Image = Nothing
                ' The callback takes the image from the enlarged-picture window while that window
                ' is open.
                ConVentanas(Sub() Invocar(frm, "picRec_Click", frm.picRec, EventArgs.Empty), Sub(v) imgAmpliada = CType(Campo(v, "_picImagen"), PictureBox).Image)
                Assert.NotNull(imgAmpliada)
            End Using
        Finally
            Environment.CurrentDirectory = strDir
        End Try
    End Sub

    <Fact>
    Public Sub Contiene_un_insumo_con_un_grupo_filtrado()
        Using frm = Recetario()
            frm.txtGpo.Text = "002"
            ' The group filter stays in force while the "contains" search runs.
            Invocar(frm, "txtGpo_KeyDown", frm.txtGpo, New KeyEventArgs(Keys.Enter))
            frm.txtTip.Text = "1"
            frm.txtIns.Text = "00002"                            ' Azucar: in Pastel (001) and Limonada (002)
            ' Pastel, in group 001, is left out.
            Assert.Equal("554321", Claves(frm))
        End Using
    End Sub

    <Fact>
    Public Sub La_auditoria_cuenta_los_plus_sin_receta_entre_los_que_tienen_importe()
        Sql(modstrBDOpe, "INSERT INTO OpePlu VALUES ('11111','Sopa',0,20)")  ' has a recipe, but no amount
        Using frm As New frmAud_Auditar
            frm.Show()
            ' These are the same 1 and 3 as without this PLU, so a PLU with a zero amount stays
            ' out of both counts.
            Assert.Equal({"1", "3"}, {frm.lblPlu.Text, frm.lblTotPlus.Text})
        End Using
    End Sub

    <Fact>
    Public Sub La_auditoria_cuenta_recetas_insumos_basicos_y_plus()
        Using frm As New frmAud_Auditar
            frm.Show()
            ' There are three recipes: two of type 0 and Limonada of type 1.
            Assert.Equal({"3", "2", "1", "1", "1", "2", "1"}, {frm.lblRec, frm.lblAli, frm.lblBeb, frm.lblPreVta, frm.lblMarCto, frm.lblMin, frm.lblMax}.Select(Function(l) l.Text))
            ' Pastel at 52.37 % is above the 40 % maximum; Limonada is at 6.6 % and Sopa has no
            ' price.
            Assert.Equal("Se detectaron   1   Recetas", frm.lblRecVer.Text)
            Assert.Equal("Que su porcentaje de costo es mayor que el ideal", frm.lblLeyenda.Text)
            ' The six supplies split 4 / 1 / 1, matching the keys that start with 1, 2 and 3, and
            ' there is one basic.
            Assert.Equal({"6", "4", "1", "1", "1"}, {frm.lblIns, frm.lblMp, frm.lblMo, frm.lblEq, frm.lblBas}.Select(Function(l) l.Text))
            ' The cost targets come from the OpePrm row: 20 and 40.
            Assert.Equal({"1", "3", "20", "40"}, {frm.lblPlu, frm.lblTotPlus, frm.lblPctoMin, frm.lblPctoMax}.Select(Function(l) l.Text))
        End Using
    End Sub

    <Fact>
    Public Sub La_auditoria_toma_rendimiento_1_para_un_basico_sin_registro()
        ' Pan uses basic 400002 (1 kg harina = 20), which has no OpeBas row; Pastel, costed before it,
        ' uses Masa base with yield 4, which must not carry over.
        Sql(modstrBDOpe, "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Tip, OpeRec_Ven, OpeRec_Pc1) VALUES ('566666','Pan',0,100,30)")
        ' Basic 400002 has lines of its own but no OpeBas row, so it has no recorded yield.
        Sql(modstrBDOpe, "INSERT INTO OpeCdx VALUES ('566666','400002',1,0), ('400002','100001',1,0)")
        Using frm As New frmAud_Auditar
            frm.Show()
            ' The yield is taken as 1, so the cost is 1 × 20 / 1 = 20; if Pastel's yield of 4
            ' carried over it would be 5. Table.Select reads the table under the view, so no view
            ' filter can hide Pan.
            Assert.Equal(20D, CDec(CType(Campo(frm, "davRec"), DataView).Table.Select("aCve = '566666'")(0)("aCmp")))
        End Using
    End Sub

    <Fact>
    Public Sub Imprime_la_auditoria()
        Dim intAntes As Integer = Bitacora()
        Using frm As New frmAud_Auditar
            frm.Show()
            ' Button 2 prints the audit.
            Dim rpt = ConVentanas(Sub() Boton(frm, 2)).Single().Reporte
            Assert.IsType(Of cyrAuditoria)(rpt)
            ' The report parameters repeat the on-screen counts: 3 recipes, 1 above the target,
            ' then 1, 2 and 1 PLU.
            Assert.Equal({3, 1, 1, 2, 1}, {"RecTot", "RecVer", "RecPv", "RecMin", "Plus"}.Select(Function(p) CInt(rpt.Parametros(p))))
        End Using
        ' Printing the audit writes one log entry.
        Assert.Equal(intAntes + 1, Bitacora())
    End Sub

End Class
