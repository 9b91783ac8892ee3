Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Accumulating previous days (frmAud_ManAcuDiaAnt) from POS backups the test makes in the one-letter top
''' folder /x: the yearly archive /x/TrfCnr/Baks/1-2026.zip with BK03022026.zip and BK03032026.zip, the live
''' POS files and the PLU catalogue in /x/POS, the exporter stand-in in /x/TrfAnv.
''' </summary>
Public Class ManAcuDiaAntTests
    Implements IDisposable

    Private Const strRaiz As String = "/x"
    Private ReadOnly strDirAnterior As String = Environment.CurrentDirectory
    Private ReadOnly strVecPrmAnterior As String
    Private ReadOnly strClaveLocAnterior As String

    Public Sub New()
        Iniciar()
        strVecPrmAnterior = modVecPrm
        strClaveLocAnterior = modClaveLoc
        For Each strTabla In {"AnvVtaTot", "AnvVtaLoc", "AnvTipTot", "AnvTipLoc", "AnvVtaPlu", "AnvVtaPluLoc", "AnvMro", "AnvVtaMro", "AnvVtaHor", "AnvVtaHorLoc", "AnvVtaMroPlu", "AnvVtaHorPlu", "AnvVtaAnu"}
            Sql(modstrBDANV, "DELETE FROM " & strTabla)
        Next
        For Each strDir In {"TrfCnr", "BDrive", "POS", "TrfAnv"}
            If Directory.Exists(Path.Combine(strRaiz, strDir)) Then Directory.Delete(Path.Combine(strRaiz, strDir), True)
        Next
        Directory.CreateDirectory(strRaiz & "/TrfCnr/Baks")
        Directory.CreateDirectory(strRaiz & "/POS")
        Directory.CreateDirectory(strRaiz & "/TrfAnv")
        Using zipAnual = ZipFile.Open(strRaiz & "/TrfCnr/Baks/1-2026.zip", ZipArchiveMode.Create)
            Escribir(zipAnual, "BK03022026.zip", Respaldo_diario(Dia1))
            Escribir(zipAnual, "BK03032026.zip", Respaldo_diario(Dia2))
        End Using
        File.WriteAllText(strRaiz & "/POS/POS-B", "LIVE")
        File.WriteAllText(strRaiz & "/POS/POS-B.XXX", "LIVEX")
        File.WriteAllText(strRaiz & "/POS/PLUtoCSV.csv", String.Join(vbCrLf, {
            "CLAVE NOMBRE CORTO NOMBRE LARGO",
            "1     ALIMENTOS    ALIMENTOS",
            "11    TACOS        TACOS",
            "112   TACOS        TACOS Y CARNES",
            "11201 TACO PASTOR  TACO AL PASTOR ORDEN",
            "11202 CARNE KG     CARNE ASADA KILO",
            "2     BEBIDAS      BEBIDAS",
            "21    REFRESCOS    REFRESCOS",
            "215   REFRESCOS    REFRESCOS DE LATA",
            "21501 REFRESCO     REFRESCO DE COLA",
            "21502 AGUA         AGUA MINERAL"}) & vbCrLf)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SNC_Export.exe"), strRaiz & "/TrfAnv/SNC_Export.exe")
        Environment.CurrentDirectory = strRaiz
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = strDirAnterior
        modVecPrm = strVecPrmAnterior
        modClaveLoc = strClaveLocAnterior
    End Sub

#Region "POS files"
    ' An Order1 line: pairs of (1-based column, text).
    Private Shared Function Linea(ParamArray campos() As Object) As String
        Dim chrLinea() As Char = New String(" "c, 122).ToCharArray()
        For intI = 0 To campos.Length - 1 Step 2
            CStr(campos(intI + 1)).CopyTo(0, chrLinea, CInt(campos(intI)) - 1, CStr(campos(intI + 1)).Length)
        Next
        Return New String(chrLinea).TrimEnd()
    End Function

    Private Shared Function Cuenta(strHora$, strImporte$, strIva$, strPersonas$, strMesero$, strNombre$, strClasif$, strLoc$) As String
        Return Linea(5, strHora, 9, "0", 17, "05", 27, "1", 28, strPersonas, 30, strNombre, 43, strClasif, 46, strImporte, 54, strIva, 70, "00000.00", 91, strMesero, 111, strLoc)
    End Function

    Private Shared Function Articulo(strHora$, strCantidad$, strPlu$, strNombre$, strImporte$, strMesero$, strLoc$, ParamArray extra() As Object) As String
        Return Linea({5, strHora, 9, "1", 29, strCantidad, 31, strPlu, 37, strNombre, 70, strImporte, 91, strMesero, 111, strLoc}.Concat(extra).ToArray())
    End Function

    ' Payment: type 1 cash, 2 card.
    Private Shared Function Pago(strHora$, strTipo$, strImporte$, strMesero$, strLoc$, ParamArray extra() As Object) As String
        Return Linea({5, strHora, 9, "1", 31, "9" & strTipo & "1", 70, strImporte, 91, strMesero, 111, strLoc}.Concat(extra).ToArray())
    End Function

    ' 2 March: location 1 (ticket of 200 + 32 IVA, a fractional item, a cancelled item, cash and card with
    ' tip) and location 2 (ticket of 60 + 9.60, and an item of 30 on a ticket still open).
    Private Shared Function Dia1() As String()
        Return {"ORDER1",
            Cuenta("13", "00200.00", "00032.00", "02", "0007", "JUAN", "1", "1"),
            Articulo("13", "2", "11201", "TACOS", "00120.00", "0007", "1"),
            Articulo("13", " ", "11202", "CARNE KG", "00080.00", "0007", "1", 61, "00001.25"),
            Articulo("13", "1", "11201", "TACOS", "00050.00", "0007", "1", 30, "V"),
            Pago("13", "1", "00100.00", "0007", "1"),
            Pago("13", "2", "00132.00", "0007", "1", 62, "00010.00"),
            Cuenta("14", "00060.00", "00009.60", "03", "0008", "ANA", "2", "2"),
            Articulo("14", "1", "21501", "REFRESCO", "00060.00", "0008", "2"),
            Articulo("15", "1", "21501", "REFRESCO", "00030.00", "0008", "2"),
            Pago("14", "1", "00069.60", "0008", "2")}
    End Function

    ' 3 March: one ticket of 100 + 16 at location 1.
    Private Shared Function Dia2() As String()
        Return {"ORDER1",
            Cuenta("20", "00100.00", "00016.00", "01", "0007", "JUAN", "1", "1"),
            Articulo("20", "1", "11201", "TACOS", "00100.00", "0007", "1"),
            Pago("20", "1", "00116.00", "0007", "1")}
    End Function

    ' BKmmddyyyy.zip: ORDER1, POS-B (waiter records of 58 bytes), POS-B.XXX and PPOS-B.
    Private Shared Function Respaldo_diario(ByVal strLineas() As String) As Byte()
        Using memZip As New MemoryStream
            Using zipDia As New ZipArchive(memZip, ZipArchiveMode.Create)
                Escribir(zipDia, "ORDER1", Text.Encoding.ASCII.GetBytes(String.Join(vbCrLf, strLineas) & vbCrLf))
                Escribir(zipDia, "POS-B", Text.Encoding.ASCII.GetBytes(
                    "190007" & Space(12) & "0002" & "JUAN PEREZ".PadRight(24) & "JUAN".PadRight(12) &
                    "190008" & Space(12) & "0002" & "ANA LOPEZ".PadRight(24) & "ANA".PadRight(12)))
                Escribir(zipDia, "POS-B.XXX", {1, 2, 3})
                Escribir(zipDia, "PPOS-B", {4, 5})
            End Using
            Return memZip.ToArray()
        End Using
    End Function

    Private Shared Sub Escribir(ByVal zipArchivo As ZipArchive, ByVal strNombre As String, ByVal bytDatos() As Byte)
        Using stmEntrada = zipArchivo.CreateEntry(strNombre).Open()
            stmEntrada.Write(bytDatos, 0, bytDatos.Length)
        End Using
    End Sub
#End Region

    Private Function Abrir(ByVal datFecha1 As Date, ByVal datFecha2 As Date) As frmAud_ManAcuDiaAnt
        Dim frm As New frmAud_ManAcuDiaAnt
        frm.Show()
        frm.dtpFecha1.Value = datFecha1
        frm.dtpFecha2.Value = datFecha2
        Return frm
    End Function

    Private Function Valor(ByVal strSql As String, ParamArray parametros() As Object) As Object
        Return Sql(modstrBDANV, strSql, parametros).Rows(0)(0)
    End Function

    <Fact>
    Public Sub Al_abrir_muestra_la_localizacion_y_los_dias_acumulados()
        Sql(modstrBDANV, "INSERT INTO AnvVtaTot (AnvVtaTot_Fecha, AnvVtaTot_Importe) VALUES ('2026-02-27', 10), ('2026-03-01', 20)")
        Using frm = Abrir(Today, Today)
            Assert.Equal("1", frm.lblNumLoc.Text)
            Assert.Equal("Sucursal 1", frm.lblNomLoc.Text)
            Assert.Equal(#2/27/2026#.ToShortDateString, frm.lblFec1.Text)
            Assert.Equal(#3/1/2026#.ToShortDateString, frm.lblFec2.Text)
            Assert.Equal("2", frm.lblDias.Text)
            Assert.True(frm.tbaPrincipal.Buttons(4).Enabled)
        End Using
        ' Without a location the backups cannot be installed.
        modClaveLoc = ""
        Using frm = Abrir(Today, Today)
            Assert.False(frm.tbaPrincipal.Buttons(4).Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Instala_los_respaldos_de_los_dias_del_archivo_anual()
        Using frm = Abrir(#3/2/2026#, #3/4/2026#)
            Dim ventanas = ConVentanas(Sub() Boton(frm, 4))
            Assert.StartsWith("Fueron instalados 2 días, de 3 solicitados", ventanas.Single().Texto)
            Assert.False(frm.PBar2.Visible)
        End Using
        Assert.True(File.Exists(strRaiz & "/BDrive/ZBack1/BK03022026.zip"))
        Assert.True(File.Exists(strRaiz & "/BDrive/ZBack1/BK03032026.zip"))
        Assert.Equal(0, Sql(modstrBDANV, "SELECT * FROM AnvVtaTot").Rows.Count)
    End Sub

    <Fact>
    Public Sub Acumula_la_venta_de_los_dias_en_las_tablas_de_ventas()
        modVecPrm = "0100000000"                    ' super-category 2 is menu type B
        Using frm = Abrir(#3/2/2026#, #3/3/2026#)
            ConVentanas(Sub() Boton(frm, 4))        ' install the backups first
            Dim ventanas = ConVentanas(Sub() Boton(frm, 2))
            Assert.StartsWith("Fueron acumulados 2 días, de 2 solicitados", ventanas.Single().Texto)
            Assert.Equal("2", frm.lblDias.Text)
        End Using
        ' Day totals
        Dim drw = Sql(modstrBDANV, "SELECT * FROM AnvVtaTot WHERE AnvVtaTot_Fecha = '2026-03-02'").Rows(0)
        Dim decEsperado() As Decimal = {290D, 41.6D, 3, 4, 2, 2, 5, 50D, 1, 169.6D, 2, 132D, 1, 10D, 30D}
        Assert.Equal(decEsperado, {"Importe", "Iva", "PlusDif", "PlusTotal", "Cuentas", "Notas", "Personas", "CancImporte", "CancRegistros",
                                   "Efectivo", "EfeNum", "Tarjetas", "TarNum", "Propina", "Abierto"}.Select(Function(c) CDec(drw("AnvVtaTot_" & c))).ToArray())
        Assert.Equal(116D, CDec(Valor("SELECT AnvVtaTot_Importe + AnvVtaTot_Iva FROM AnvVtaTot WHERE AnvVtaTot_Fecha = '2026-03-03'")))
        ' Per location, per menu type, per PLU, per waiter, per hour, yearly table
        Assert.Equal("1:200.0000:0.0000 2:90.0000:30.0000", String.Join(" ", Sql(modstrBDANV, "SELECT CONCAT(AnvVtaLoc_Loc, ':', AnvVtaLoc_Importe, ':', AnvVtaLoc_Abierto) FROM AnvVtaLoc WHERE AnvVtaLoc_Fecha = '2026-03-02' ORDER BY 1").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        Assert.Equal("A:200.0000 B:90.0000 O:0.0000", String.Join(" ", Sql(modstrBDANV, "SELECT CONCAT(AnvTipTot_Tipo, ':', AnvTipTot_Venta) FROM AnvTipTot WHERE AnvTipTot_Fecha = '2026-03-02' ORDER BY 1").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        drw = Sql(modstrBDANV, "SELECT * FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = '11201' AND AnvVtaPlu_Fecha = '2026-03-02'").Rows(0)
        Assert.Equal("TACO AL PASTOR ORDEN|ALIMENTOS|TACOS|TACOS Y CARNES|120.0000|2.0000|50.0000|1",
                     String.Join("|", drw("AnvVtaPlu_NombLar"), drw("AnvVtaPlu_NomSup"), drw("AnvVtaPlu_NomCat"), drw("AnvVtaPlu_NomSub"), drw("AnvVtaPlu_VtaImporte"), drw("AnvVtaPlu_VtaUnidades"), drw("AnvVtaPlu_CancImporte"), drw("AnvVtaPlu_CancRegs")))
        Assert.Equal(1.25D, CDec(Valor("SELECT AnvVtaPlu_VtaUnidades FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = '11202'")))
        Assert.Equal("JUAN PEREZ|JUAN|1", Valor("SELECT CONCAT(AnvMro_NomLar, '|', AnvMro_NomCor, '|', AnvMro_Clasif) FROM AnvMro WHERE AnvMro_Num = '0007'"))
        Assert.Equal("200.0000|132.0000|10.0000|1|2", Valor("SELECT CONCAT(AnvVtaMro_Importe, '|', AnvVtaMro_Tarjetas, '|', AnvVtaMro_Propina, '|', AnvVtaMro_Cuentas, '|', AnvVtaMro_Personas) FROM AnvVtaMro WHERE AnvVtaMro_MroFecha = '000720260302'"))
        Assert.Equal("13:200.0000 14:60.0000 15:30.0000", String.Join(" ", Sql(modstrBDANV, "SELECT CONCAT(AnvVtaHor_Hora, ':', AnvVtaHor_Importe) FROM AnvVtaHor WHERE AnvVtaHor_Fecha = '2026-03-02' ORDER BY 1").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        Assert.Equal(331.6D, CDec(Valor("SELECT AnvVtaAnu_03 FROM AnvVtaAnu WHERE AnvVtaAnu_RepDiaMes = '030203'")))
        ' The live POS files are back in place
        Assert.Equal("LIVE", File.ReadAllText(strRaiz & "/POS/POS-B"))
        ' The daily sales form shows the two days
        Using frmVta As New frmAud_VtaTotDia
            frmVta.Show()
            Assert.Equal("2", frmVta.lblDias.Text)
            Assert.Equal("390.00", frmVta.lblVtaNeta.Text)
        End Using
        Using frmCat As New frmAud_FecCat
            frmCat.Show()
            Assert.Equal({"11", "21"}, CType(Campo(frmCat, "davVenta"), DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("aPlu"))).ToArray())
            Assert.Equal("390.00", frmCat.lblVtaNeta.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Acumular_otra_vez_un_dia_no_lo_suma_dos_veces()
        Directory.CreateDirectory(strRaiz & "/BDrive/ZBack1")
        File.WriteAllBytes(strRaiz & "/BDrive/ZBack1/BK03032026.zip", Respaldo_diario(Dia2))
        Using frm = Abrir(#3/3/2026#, #3/3/2026#)
            Assert.Empty(ConVentanas(Sub() Boton(frm, 2)))
            Assert.Empty(ConVentanas(Sub() Boton(frm, 2)))
        End Using
        Assert.Equal(100D, CDec(Valor("SELECT SUM(AnvVtaTot_Importe) FROM AnvVtaTot")))
        Assert.Equal(100D, CDec(Valor("SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu")))
        Assert.Equal(1, CInt(Valor("SELECT SUM(AnvVtaMro_Cuentas) FROM AnvVtaMro")))
    End Sub

    <Fact>
    Public Sub Con_el_mesero_alterno_los_plus_del_mesero_van_a_ese_mesero()
        ' Tenth flag of modVecPrm: item sales go to the waiter in column 95 (here 0009, the ticket's is 0007).
        modVecPrm = "0000000001"
        Directory.CreateDirectory(strRaiz & "/BDrive/ZBack1")
        File.WriteAllBytes(strRaiz & "/BDrive/ZBack1/BK03032026.zip", Respaldo_diario({"ORDER1",
            Cuenta("20", "00100.00", "00016.00", "01", "0007", "JUAN", "1", "1"),
            Articulo("20", "1", "11201", "TACOS", "00100.00", "0007", "1", 95, "0009")}))
        Using frm = Abrir(#3/3/2026#, #3/3/2026#)
            Assert.Empty(ConVentanas(Sub() Boton(frm, 2)))
        End Using
        Assert.Equal("100.0000|1", Valor("SELECT CONCAT(AnvVtaMro_Importe, '|', AnvVtaMro_PlusDif) FROM AnvVtaMro WHERE AnvVtaMro_MroFecha = '000920260303'"))
        Assert.Equal("0009", Valor("SELECT AnvPluMro_Mro FROM AnvPluMro"))
    End Sub

    <Fact>
    Public Sub Las_unidades_fraccionarias_y_un_plu_sin_catalogo_se_acumulan_tal_cual()
        ' 1.5 kg twice, 3 units, a PLU missing from the catalogue after a named one, 2.5 kg cancelled.
        Directory.CreateDirectory(strRaiz & "/BDrive/ZBack1")
        File.WriteAllBytes(strRaiz & "/BDrive/ZBack1/BK05042026.zip", Respaldo_diario({"ORDER1",
            Cuenta("13", "00200.00", "00032.00", "02", "0007", "JUAN", "1", "1"),
            Articulo("13", " ", "11202", "CARNE KG", "00075.00", "0007", "1", 61, "00001.50"),
            Articulo("13", "3", "11201", "TACOS", "00090.00", "0007", "1"),
            Articulo("13", "1", "33301", "NUEVO", "00010.00", "0007", "1"),
            Articulo("13", " ", "11202", "CARNE KG", "00025.00", "0007", "1", 61, "00001.50"),
            Articulo("13", " ", "11202", "CARNE KG", "00125.00", "0007", "1", 30, "V", 61, "00002.50")}))
        Using frm = Abrir(#5/4/2026#, #5/4/2026#)
            Assert.Empty(ConVentanas(Sub() Boton(frm, 2)))
        End Using
        Assert.Equal("7.0000|2.5000|3", Valor("SELECT CONCAT(AnvVtaTot_Unidades, '|', AnvVtaTot_CancUnidades, '|', AnvVtaTot_PlusDif) FROM AnvVtaTot"))
        Assert.Equal("7.0000|2.5000|3", Valor("SELECT CONCAT(AnvVtaLoc_Unidades, '|', AnvVtaLoc_CancUnidades, '|', AnvVtaLoc_PlusDif) FROM AnvVtaLoc"))
        Assert.Equal("", Valor("SELECT AnvVtaPlu_NombLar FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = '33301'"))
        Assert.Equal(3, CInt(Valor("SELECT AnvVtaMro_PlusDif FROM AnvVtaMro")))
        Using frmVta As New frmAud_VtaTotDia
            frmVta.Show()
            Assert.Equal("7", frmVta.lblPlus.Text)
        End Using
        ' A PLU whose super-category digit is 0 goes to menu type O, and its hour is written.
        File.WriteAllBytes(strRaiz & "/BDrive/ZBack1/BK05052026.zip", Respaldo_diario({"ORDER1",
            Cuenta("14", "00010.00", "00001.60", "01", "0007", "JUAN", "1", "1"),
            Articulo("14", "1", "01101", "PAN", "00010.00", "0007", "1")}))
        Using frm = Abrir(#5/5/2026#, #5/5/2026#)
            Assert.Empty(ConVentanas(Sub() Boton(frm, 2)))
        End Using
        Assert.Equal(10D, CDec(Valor("SELECT AnvTipTot_Venta FROM AnvTipTot WHERE AnvTipTot_Fecha = '2026-05-05' AND AnvTipTot_Tipo = 'O'")))
        Assert.Equal(10D, CDec(Valor("SELECT AnvVtaHor_Importe FROM AnvVtaHor WHERE AnvVtaHor_Fecha = '2026-05-05' AND AnvVtaHor_Hora = '14'")))
    End Sub

    <Fact>
    Public Sub Un_dia_sin_respaldo_avisa_que_no_existe_la_venta()
        Using frm = Abrir(#3/9/2026#, #3/9/2026#)
            Dim ventanas = ConVentanas(Sub() Boton(frm, 2))
            Assert.StartsWith("No existe la venta del " & Mid(#3/9/2026#.ToString, 1, 10), ventanas.Single().Texto)
            Assert.Equal("0", frm.lblDias.Text)
        End Using
        Assert.Equal("LIVE", File.ReadAllText(strRaiz & "/POS/POS-B"))
    End Sub

    <Fact>
    Public Sub Calcula_los_indicadores_anuales_de_todas_las_localizaciones_o_de_una()
        Sql(modstrBDANV, "INSERT INTO AnvVtaTot (AnvVtaTot_Fecha, AnvVtaTot_Importe, AnvVtaTot_Iva) VALUES ('2026-03-02', 290, 41.6), ('2026-03-03', 100, 16)")
        Sql(modstrBDANV, "INSERT INTO AnvVtaLoc (AnvVtaLoc_Fecha, AnvVtaLoc_Loc, AnvVtaLoc_Importe) VALUES ('2026-03-02', '1', 200), ('2026-03-02', '2', 90), ('2026-03-03', '1', 100)")
        Sql(modstrBDANV, "DELETE FROM AnvTitConc WHERE AnvTitConc_Loc = '2'")
        Using frm = Abrir(Today, Today)
            frm.cmbLoc.SelectedIndex = 0
            Assert.Empty(ConVentanas(Sub() Boton(frm, 6)))
            frm.cmbLoc.SelectedIndex = 2
            Assert.Empty(ConVentanas(Sub() Boton(frm, 6)))
        End Using
        ' 02 = net sales and 01 = days, of March
        Assert.Equal(390D, CDec(Valor("SELECT AnvTit_03 FROM AnvTit WHERE AnvTit_Rep = '02'")))
        Assert.Equal(2D, CDec(Valor("SELECT AnvTit_03 FROM AnvTit WHERE AnvTit_Rep = '01'")))
        Assert.Equal(90D, CDec(Valor("SELECT AnvTitConc_03 FROM AnvTitConc WHERE AnvTitConc_RepLoc = '022'")))
        Assert.Equal(48, Sql(modstrBDANV, "SELECT * FROM AnvTitConc WHERE AnvTitConc_Loc = '2'").Rows.Count)
    End Sub

End Class
