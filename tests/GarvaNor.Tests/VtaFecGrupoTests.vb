''' <summary>
''' Sales per PLU that the sales-by-date-range tests insert, and the POS's PLU name file. The forms read
''' that file from Mid(CurDir, 1, 2) &amp; "\TrfAnv", so the tests work from a one-letter top folder.
''' </summary>
Public Module VentasPlu

    ''' <summary>
    ''' Two characters long, the same count the forms take from CurDir.
    ''' </summary>
    Public Const strUnidad As String = "/v"
    ''' <summary>
    ''' Holds the working directory from before Insertar_ventas. Volver needs it, so Volver must run
    ''' after Insertar_ventas.
    ''' </summary>
    Private strDirAnterior As String

    ''' <summary>
    ''' Shared by the test classes. It resets both sales tables, writes the PLU name file, and only
    ''' then changes the working directory.
    ''' </summary>
    Public Sub Insertar_ventas()
        Iniciar()
        Sql(modstrBDANV, "DELETE FROM AnvVtaTot")
        Sql(modstrBDANV, "DELETE FROM AnvVtaPlu")
        ' Three sales days: 2, 3 and 9 March. The date-range tests move the pickers across them.
        Sql(modstrBDANV, "INSERT INTO AnvVtaTot (AnvVtaTot_Fecha) VALUES ('2026-03-02'),('2026-03-03'),('2026-03-09')")
        ' AnvVtaPlu_PluFecha is the PLU code followed by the date digits. The tests group codes by
        ' prefix: one digit for super-category, two for category, three for sub-category (11001
        ' falls in 1, 11 and 110).
        Sql(modstrBDANV, "INSERT INTO AnvVtaPlu (AnvVtaPlu_PluFecha, AnvVtaPlu_Plu, AnvVtaPlu_Fecha, AnvVtaPlu_NombLar, AnvVtaPlu_NombCor, " &
            "AnvVtaPlu_NomSup, AnvVtaPlu_NomCat, AnvVtaPlu_NomSub, AnvVtaPlu_VtaImporte, AnvVtaPlu_Iva, AnvVtaPlu_VtaUnidades, " &
            "AnvVtaPlu_CancImporte, AnvVtaPlu_CancUnidades, AnvVtaPlu_CancRegs) VALUES " &
            "('1100120260302','11001','2026-03-02','Tacos al pastor','Pastor','Alimentos','Tacos','Tacos de res',100,16,10,0,0,0)," &
            "('1100120260303','11001','2026-03-03','Tacos al pastor','Pastor','Alimentos','Tacos','Tacos de res',200,32,20,10,1,1)," &
            "('1100220260302','11002','2026-03-02','Tacos de bistec','Bistec','Alimentos','Tacos','Tacos de res',150,24,5,0,0,0)," &
            "('1200120260303','12001','2026-03-03','Sopa de tortilla','Sopa','Alimentos','Sopas','Sopas',300,48,6,0,0,0)," &
            "('2100120260309','21001','2026-03-09','Refresco de cola','Refresco','Bebidas','Refrescos','Refrescos',80,12.8,4,20,1,2)")
        ' Fixed width: code in columns 1-5, short name 7-18, long name 20-43.
        IO.Directory.CreateDirectory(strUnidad & "/TrfAnv")
        ' The file gives names for codes 1, 2, 11, 12, 110 and 11001. The prefix test expects the
        ' long-name column for 110, which is "Tacos de res".
        IO.File.WriteAllLines(strUnidad & "/TrfAnv/PLUtoCSV.csv", {
            "1     Alimentos    Alimentos", "2     Bebidas      Bebidas", "11    Tacos        Tacos",
            "12    Sopas        Sopas", "110   Tacos        Tacos de res", "11001 Pastor       Tacos al pastor"})
        ' The directory is saved before ChDir so Volver can restore it once the test ends.
        strDirAnterior = CurDir()
        ChDir(strUnidad)
    End Sub

    Public Sub Volver()
        ChDir(strDirAnterior)
    End Sub

    ''' <summary>
    ''' The tests compare this count before and after, expecting one new OpeSeguridad row per
    ''' printed report.
    ''' </summary>
    Public Function Registros_seguridad() As Integer
        Return Sql(modstrBDOpe, "SELECT * FROM OpeSeguridad").Rows.Count
    End Function

End Module

''' <summary>Sales per super-category, category and sub-category (frmAud_FecSup/Cat/Sub) and their lookups.</summary>
Public Class VtaFecGrupoTests
    Implements IDisposable

    ''' <summary>
    ''' Runs for each test, and Dispose runs after each one, so every test moves into strUnidad and
    ''' back.
    ''' </summary>
    Public Sub New()
        Insertar_ventas()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Volver()
    End Sub

    ''' <summary>
    ''' Reads the form's private davVenta view through Campo.
    ''' </summary>
    Private Function Vista(ByVal frm As Form) As DataView
        Return CType(Campo(frm, "davVenta"), DataView)
    End Function

    <Fact>
    Public Sub Cada_forma_suma_sus_grupos_en_el_rango_de_fechas()
        Using frm As New frmAud_FecCat
            frm.Show()
            ' Categories are the first two digits of the code. Category 11 = 100 + 200 + 150 =
            ' 450.
            Assert.Equal({"11", "12", "21"}, Vista(frm).Cast(Of DataRowView).Select(Function(r) CStr(r("aPlu"))).ToArray())
            Assert.Equal(450D, CDec(Vista(frm)(0)("aImp")))
            Assert.Equal("Tacos", Vista(frm)(0)("aNol"))
            ' Net 830 is the sum of all five amounts. Gross adds IVA 16 + 32 + 24 + 48 + 12.8 =
            ' 132.8, giving 962.80. The units total 45, and cancellations are 10 + 20 = 30.
            Assert.Equal("830.00", frm.lblVtaNeta.Text)
            Assert.Equal("962.80", frm.lblVtaBruta.Text)
            Assert.Equal("45", frm.lblPlus.Text)
            Assert.Equal("30.00", frm.lblCancImp.Text)
        End Using
        Using frm As New frmAud_FecSub
            frm.Show()
            Assert.Equal({"110", "120", "210"}, Vista(frm).Cast(Of DataRowView).Select(Function(r) CStr(r("aPlu"))).ToArray())
            ' Ending the range on 3 March drops the 9 March drink: 830 - 80 = 750 over 2 days.
            frm.dtpFechaFin.Value = #3/3/2026#
            Assert.Equal("2", frm.lblDias.Text)
            Assert.Equal("750.00", frm.lblVtaNeta.Text)
        End Using
        Using frm As New frmAud_FecSup
            frm.Show()
            ' Starting on 3 March leaves 200 + 300 + 80 = 580. Cancelled records are 1 + 2 = 3.
            frm.dtpFechaIni.Value = #3/3/2026#
            Assert.Equal("2", frm.lblDias.Text)
            Assert.Equal("580.00", frm.lblVtaNeta.Text)
            Assert.Equal("3", frm.lblCancRegs.Text)
        End Using
    End Sub

    <Fact>
    Public Sub La_clave_filtra_por_prefijo_y_muestra_el_nombre_del_archivo_de_plus()
        Using frm As New frmAud_FecSub
            frm.Show()
            ' The key acts as a prefix, so "11" keeps sub-category 110: 100 + 200 + 150 = 450.
            frm.txtPlu.Text = "11"
            Assert.Equal("1", frm.lblDias.Text)
            Assert.Equal("450.00", frm.lblVtaNeta.Text)
            frm.txtPlu.Text = "110"
            Assert.Equal("Tacos de res", frm.lblDescripcion.Text)
        End Using
    End Sub

    <Fact>
    Public Sub La_consulta_filtra_por_nombre_y_regresa_la_clave_elegida()
        ' Each name typed in the lookup matches a single group: Beb matches Bebidas and Ref
        ' matches Refrescos. The key sent back differs by level (2, 21, 210), yet the only
        ' matching sales row is the same 80.
        Dim frmFormas() As Form = {New frmAud_FecSup, New frmAud_FecCat, New frmAud_FecSub}
        Dim strNombres() As String = {"Beb", "Ref", "Ref"}
        Dim strClaves() As String = {"2", "21", "210"}
        For intI As Integer = 0 To 2
            Using frm = frmFormas(intI)
                frm.Show()
                Dim intVisibles As Integer
                ' The menu handler opens the lookup dialog. The second lambda works on the dialog
                ' while it is open: it types the name, counts the visible rows, and presses button
                ' 1 to send the key back.
                ConVentanas(Sub() Invocar(frm, "MenuItem1_Click", Nothing, EventArgs.Empty),
                            Sub(dlg)
                                CType(Campo(dlg, "_txtNombre"), TextBox).Text = strNombres(intI)
                                intVisibles = CType(Campo(dlg, "davPlu"), DataView).Count
                                Boton(dlg, 1)
                            End Sub)
                Assert.Equal(1, intVisibles)
                Assert.Equal(strClaves(intI), CType(Campo(frm, "_txtPlu"), TextBox).Text)
                ' Only the first three letters are compared, since the label shows the group's
                ' full name.
                Assert.Equal(strNombres(intI), Left(CType(Campo(frm, "_lblDescripcion"), Label).Text, 3))
                Assert.Equal("80.00", CType(Campo(frm, "_lblVtaNeta"), Label).Text)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Las_consultas_imprimen_su_catalogo_filtrado()
        Dim intAntes As Integer = Registros_seguridad()
        ' Each lookup form prints its catalog filtered by the typed name, and each print adds one
        ' audit row, four in all.
        Dim frmFormas() As Form = {New frmAud_ConsultarSup, New frmAud_ConsultarCat, New frmAud_ConsultarSub, New frmAud_ConsultarPlus}
        Dim tipos() As Type = {GetType(cyrCatSup), GetType(cyrCatCat), GetType(cyrCatSub), GetType(cyrCatPlus)}
        ' Each prefix is chosen to match exactly one catalog entry at its level.
        Dim strNombres() As String = {"Beb", "Ta", "Ta", "Tacos de"}
        For intI As Integer = 0 To 3
            Using frm = frmFormas(intI)
                frm.Show()
                CType(Campo(frm, "_txtNombre"), TextBox).Text = strNombres(intI)
                Dim rpt = ConVentanas(Sub() Boton(frm, 3)).Single().Reporte
                Assert.IsType(tipos(intI), rpt)
                Dim datTabla = CType(rpt.Origen, DataTable)
                Assert.Equal(1, datTabla.Rows.Count)
                Assert.StartsWith(strNombres(intI), CStr(datTabla.Rows(0)("aNol")))
            End Using
        Next
        Assert.Equal(intAntes + 4, Registros_seguridad())
    End Sub

    <Fact>
    Public Sub Imprimir_y_graficas_muestran_los_grupos_filtrados()
        Dim intAntes As Integer = Registros_seguridad()
        Using frm As New frmAud_FecSup
            frm.Show()
            ' Prefix "1" keeps Alimentos: 100 + 200 + 150 + 300 = 750.
            frm.txtPlu.Text = "1"
            Dim tipos() As Type = {GetType(cyrFecSup), GetType(cyrGrafFecSup), GetType(cyrGrafFecSup2)}
            For intI As Integer = 0 To 2
                ' Buttons 4, 6 and 8 give the print, the bar chart and the pie chart. All three
                ' receive the same filtered table.
                Dim rpt = ConVentanas(Sub() Boton(frm, 4 + intI * 2)).Single().Reporte
                Assert.IsType(tipos(intI), rpt)
                Dim datTabla = CType(rpt.Origen, DataTable)
                Assert.Equal(1, datTabla.Rows.Count)
                Assert.Equal(750D, CDec(datTabla.Rows(0)("aImp")))
                ' The range parameter is built from the pickers' displayed text.
                Assert.Equal("Ventas Del " & frm.dtpFechaIni.Text & " al " & frm.dtpFechaFin.Text, rpt.Parametros("RangoFechas"))
            Next
        End Using
        Assert.Equal(intAntes + 3, Registros_seguridad())
    End Sub

End Class
