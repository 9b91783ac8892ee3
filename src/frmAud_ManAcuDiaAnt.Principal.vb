Imports System.Data.SqlClient

''' <summary>
''' Acumulado de días anteriores: instala los respaldos diarios del POS desde el archivo anual, acumula
''' la venta de cada día (Order1, POS-B y el catálogo de Plus) en las tablas de ventas y recalcula los
''' indicadores anuales. Las otras partes de la clase traen el cálculo; aquí están la carga, la barra,
''' el ciclo de días y la grabación.
''' </summary>
Partial Public Class frmAud_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Campos que usan las partes
    Dim intMes, intLoc, intCli, intK, intReg, intMax As Integer
    Dim strRepLoc, strLinea, strLineaRo, strLineaNs, strCue, strAaaammdd As String
    Dim strMroFecha, strHora, strHoraFec, strHorFecLoc, strNcoPlu, strPluFecha, strPluFechaLoc, strClave As String
    Dim bolBanReg0, bolCanc As Boolean
    Dim decImpTem, decImpHor, decUniHor, decTarImpMro, decProMro, decCanMro, decImpMro, decCanPlu, decImpPlu, decUniTip As Decimal
    Dim decCanMroPluFec, decImpMroPluFec, decCanHorPluFec, decImpHorPluFec As Decimal
    Dim decCanPluCanc, decCanMroCanc, decImpPluCanc, decImpMroCanc As Decimal
    Dim decTotImp() As Decimal                                  'Importe de las cuentas por localidad
    Dim intPagNum() As Integer                                  'Pagos por tipo de pago

    Private Sub frmAud_ManAcuDiaAnt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Meses 1 a 12, localidades 1 a 9, tipos de menú 1 a 3 (A, B, O); el índice 0 no se usa.
        ReDim decVecVta(12), decVSub(12), decVIva(12), decVTot(12), decVTar(12), decVCai(12), decVCar(12), decVDia(12)
        ReDim decVCta(12), decVNot(12), decVCli(12), decVPlu(12), decVAli(12), decVBeb(12), decVOtr(12), decVTan(12)
        ReDim intPluLoc(9), intCanReg(9), intAjuReg(9), intCue(9), intNot(9), intPer(9), intEfeNum(9), intTarNum(9), intProNum(9), intOtrNum(9)
        ReDim decImp(9), decUni(9), decCanImp(9), decCanUni(9), decIva(9), decPagImp(9), decAbi(9), decAjuImp(9), decProImp(9), decCamImp(9)
        ReDim decEfeImp(9), decTarjImp(9), decOtrImp(9), decTotImp(9), intPagNum(9)
        ReDim intPluDifTip(3), intPluTotTip(3), intPluTip(3), intMenTip(3), decVtaTip(3), decIvaTip(3), decPluTip(3)
        ReDim intPluDifLocTip(9, 3), intPluTotLocTip(9, 3), intPluLocTip(9, 3), decVtaLocTip(9, 3), decIvaLocTip(9, 3), decPluLocTip(9, 3)
        ReDim strSupT(8), strNomSup(9), strNcoSup(9), strNomCat(99), strNcoCat(99), strNomSub(999), strNcoSub(999)

        ' Carpetas del disco actual y archivos del POS
        strPathTrf = Mid(CurDir, 1, 2) & "\TrfAnv"
        strPathPos = Mid(CurDir, 1, 2) & "\POS"
        strPathBak = Mid(CurDir, 1, 2) & "\BDrive\ZBack"
        strOrder1 = "ORDER1"
        strPosb = "POS-B"
        strPosbxxx = "POS-B.XXX"
        strPPosb = "PPOS-B"
        strPluToCsv = "PLUtoCSV.csv"
        ' FileGet lee tantos caracteres como tenga strRegistro: un registro de POS-B.
        strRegistro = Space(58)

        ZipForge1 = New ComponentAce.Compression.ZipForge.ZipForge
        dapAnv = New SqlDataAdapter
        cnnBDAnvFec = New SqlConnection
        cnnBDAnvPlu = New SqlConnection(modstrcnnBDANV)
        Try
            cnnBDAnv = New SqlConnection(modstrcnnBDANV)
            cnnBDAnv.Open()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        dtpFecha1.Value = Today
        dtpFecha2.Value = Today
        cmbLoc.SelectedIndex = 0
        Activar_botones()
        Limite_Fechas()
    End Sub

    Private Sub frmAud_ManAcuDiaAnt_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not cnnBDAnv Is Nothing Then
            cnnBDAnv.Close()
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Los índices cuentan los separadores: 2 = Acumular, 4 = Instalar respaldos, 6 = Indicadores.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                'Acumular la venta de los días
                Try
                    Verificar_carpeta()
                    Acumular_dias()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Ocultar_avance()
                Limite_Fechas()
            Case 4
                'Instalar los respaldos diarios del archivo anual de la localización
                Try
                    Verificar_carpeta()
                    intDiasAcum = 0
                    intMaxFecha = DateDiff(DateInterval.Day, dtpFecha1.Value.Date, dtpFecha2.Value.Date) + 1
                    Mostrar_avance()
                    Cursor.Current = Cursors.WaitCursor
                    Descompacta_Ventas()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Ocultar_avance()
                Cursor.Current = Cursors.Default
            Case 6
                'Indicadores anuales: todas las localizaciones (en blanco) o una
                intLoc = cmbLoc.SelectedIndex
                PBar1.Visible = True
                PBar1.Minimum = 0
                PBar1.Maximum = 48
                PBar1.Value = 0
                PBar1.Step = 1
                Cursor.Current = Cursors.WaitCursor
                Grabar_Concentrados()
                Cursor.Current = Cursors.Default
                PBar1.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Acumula cada día del rango: arma los nombres del día y corre Proceso_iniciar.
    ''' </summary>
    Private Sub Acumular_dias()
        intDiasAcum = 0
        intMaxFecha = DateDiff(DateInterval.Day, dtpFecha1.Value.Date, dtpFecha2.Value.Date) + 1
        Mostrar_avance()
        datFecha = dtpFecha1.Value.Date
        For intFecha = 1 To intMaxFecha
            strFecha = datFecha.ToShortDateString
            PBar2.PerformStep()
            lblFecMsg.Text = Mid(strFecha, 1, 10)
            lblAvance.Text = Format(intFecha / intMaxFecha, "##0.0%").ToString
            Application.DoEvents()
            strBKmmddaaaa = "BK" + Format(datFecha.Month, "00") + Format(datFecha.Day, "00") & datFecha.Year & ".zip"
            strAaaammdd = Format(datFecha, "yyyyMMdd")
            strFechag = strAaaammdd
            ' Inicia_camposCalcular no limpia estos dos.
            ReDim decTotImp(9), intPagNum(9)
            Proceso_iniciar()
            datFecha = datFecha.AddDays(1.0#)
        Next
        Ocultar_avance()
        If dtpFecha1.Value.Date <> dtpFecha2.Value.Date Then
            MessageBox.Show("Fueron acumulados " + intDiasAcum.ToString + " días, de " + intMaxFecha.ToString + " solicitados", "Fin de proceso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub Mostrar_avance()
        Parametros_ProgressBar2()
        lblAcuDia.Visible = True
        lblFecMsg.Visible = True
        lblAvance.Visible = True
    End Sub

    Private Sub Ocultar_avance()
        PBar1.Visible = False
        PBar2.Visible = False
        lblAcuDia.Visible = False
        lblFecMsg.Visible = False
        lblAvance.Visible = False
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String

        ' si es vacío regresa null
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        'Reemplaza caracteres de comillas simples por dos comillas simples
        strValor = Replace(strValor, "'", "''")

        PreparaStr = "'" & strValor.Trim & "'"

    End Function

    ''' <summary>Runs strDatos on cnnBDAnv.</summary>
    Private Sub Actualiza_datos()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDAnv)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>Runs strSql on cnnBDAnv with its values as @p0, @p1...; returns the rows it touched.</summary>
    Private Function Ejecutar(ByVal strSql As String, ByVal ParamArray valores() As Object) As Integer
        Ejecutar = 0
        Try
            cmdAnv = New SqlCommand(strSql, cnnBDAnv)
            For intP As Integer = 0 To valores.Length - 1
                cmdAnv.Parameters.AddWithValue("@p" & intP.ToString, valores(intP))
            Next
            Ejecutar = cmdAnv.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdAnv.Dispose()
        End Try
    End Function

    ''' <summary>Adds to the row that strUpdate finds; when there is none, strInsert creates it (same values).</summary>
    Private Sub Grabar_Suma(ByVal strUpdate As String, ByVal strInsert As String, ByVal ParamArray valores() As Object)
        If Ejecutar(strUpdate, valores) = 0 Then
            Ejecutar(strInsert, valores)
        End If
    End Sub

#Region "Indicadores anuales"
    Private Sub Iniciar_VecVta()
        For intI = 1 To 12
            decVecVta(intI) = 0
        Next
    End Sub

    ''' <summary>Runs strAnv (a SUM or COUNT) into decVecVta(intMes); no rows gives 0.</summary>
    Private Sub Suma_Concentrados()
        Dim objSuma As Object
        Try
            cmdAnv = New SqlCommand(strAnv, cnnBDAnv)
            objSuma = cmdAnv.ExecuteScalar
            If objSuma Is Nothing OrElse IsDBNull(objSuma) Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = CDec(objSuma)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the twelve months of indicator strRep: in AnvTit for all locations (intLoc 0), in AnvTitConc
    ''' (key strRepLoc) for one; a new AnvTitConc row takes the order and selection of its AnvTit row.
    ''' </summary>
    Private Sub Graba_Registro()
        Dim strMeses As String = ""
        For intM As Integer = 1 To 12
            strMeses &= "_" & Format(intM, "00") & " = @p" & (intM - 1).ToString & ", "
        Next
        If intLoc = 0 Then
            Grabar_Suma("UPDATE AnvTit SET " & strMeses.Replace("_", "AnvTit_").TrimEnd(" "c, ","c) & " WHERE AnvTit_Rep = @p12",
                        "INSERT INTO AnvTit (AnvTit_01, AnvTit_02, AnvTit_03, AnvTit_04, AnvTit_05, AnvTit_06, AnvTit_07, AnvTit_08, AnvTit_09, AnvTit_10, AnvTit_11, AnvTit_12, AnvTit_Rep) " &
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)",
                        decVecVta(1), decVecVta(2), decVecVta(3), decVecVta(4), decVecVta(5), decVecVta(6), decVecVta(7), decVecVta(8), decVecVta(9), decVecVta(10), decVecVta(11), decVecVta(12), strRep)
        Else
            Grabar_Suma("UPDATE AnvTitConc SET " & strMeses.Replace("_", "AnvTitConc_").TrimEnd(" "c, ","c) & " WHERE AnvTitConc_RepLoc = @p12",
                        "INSERT INTO AnvTitConc (AnvTitConc_01, AnvTitConc_02, AnvTitConc_03, AnvTitConc_04, AnvTitConc_05, AnvTitConc_06, AnvTitConc_07, AnvTitConc_08, AnvTitConc_09, AnvTitConc_10, AnvTitConc_11, AnvTitConc_12, AnvTitConc_RepLoc, AnvTitConc_Rep, AnvTitConc_Loc, AnvTitConc_Ord, AnvTitConc_Sel) " &
                        "SELECT @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, COALESCE(MAX(AnvTit_Ord), 0), COALESCE(MAX(AnvTit_Sel), '1') FROM AnvTit WHERE AnvTit_Rep = @p13",
                        decVecVta(1), decVecVta(2), decVecVta(3), decVecVta(4), decVecVta(5), decVecVta(6), decVecVta(7), decVecVta(8), decVecVta(9), decVecVta(10), decVecVta(11), decVecVta(12), strRepLoc, strRep, intLoc.ToString)
        End If
    End Sub
#End Region

#Region "Venta del día"
    ''' <summary>
    ''' Empties the day's scratch lists of PLUs (AnvPlu, AnvPluLoc, AnvPluMro) and removes what an earlier
    ''' run left for this date in the detail tables, so a day accumulated again is not added twice.
    ''' </summary>
    Private Sub Borrar_plus()
        Ejecutar("DELETE FROM AnvPlu")
        Ejecutar("DELETE FROM AnvPluLoc")
        Ejecutar("DELETE FROM AnvPluMro")
        For Each strTabla As String In New String() {"AnvVtaPlu", "AnvVtaPluLoc", "AnvVtaMro", "AnvVtaHor", "AnvVtaHorLoc", "AnvVtaMroPlu", "AnvVtaHorPlu"}
            Ejecutar("DELETE FROM " & strTabla & " WHERE " & strTabla & "_Fecha = @p0", strAaaammdd)
        Next
    End Sub

    ''' <summary>Menu type letter (A, B, O) of strNumPlu, from its super digit and modVecPrm.</summary>
    Private Function Tipo_plu() As String
        intSup = Val(Mid(strNumPlu, 1, 1))
        If intSup >= 1 Then
            strTip = Mid(modVecPrm, intSup, 1)
        Else
            strTip = ""
        End If
        Define_intTip()
        Define_strTip()
        Return strTip
    End Function

    Private Sub Alta_plu()
        Ejecutar("INSERT INTO AnvPlu (AnvPlu_Plu, AnvPlu_Tip) SELECT @p0, @p1 WHERE NOT EXISTS (SELECT * FROM AnvPlu WHERE AnvPlu_Plu = @p0)", strNumPlu, Tipo_plu())
    End Sub

    Private Sub Alta_pluLoc()
        Ejecutar("INSERT INTO AnvPluLoc (AnvPluLoc_Plu, AnvPluLoc_Loc) SELECT @p0, @p1 WHERE NOT EXISTS (SELECT * FROM AnvPluLoc WHERE AnvPluLoc_Plu = @p0 AND AnvPluLoc_Loc = @p1)", strNumPlu, intLoc.ToString)
    End Sub

    Private Sub Alta_pluMro()
        Ejecutar("INSERT INTO AnvPluMro (AnvPluMro_Plu, AnvPluMro_Mro) SELECT @p0, @p1 WHERE NOT EXISTS (SELECT * FROM AnvPluMro WHERE AnvPluMro_Plu = @p0 AND AnvPluMro_Mro = @p1)", strNumPlu, strNumMro)
    End Sub

    ''' <summary>
    ''' Adds the waiter to AnvMro the first time he appears, with his long name from POS-B; a ticket header
    ''' (bolBanReg0) brings his short name and classification up to date.
    ''' </summary>
    Private Sub Alta_Mro()
        Dim strCor As String = Trim(strNomCor)
        Dim strCla As String = strClasif
        Leer_Mro()
        If bolExisteRegistro = False Then
            strNomCorR = ""
            Leer_NombreMesero()
            If strCor = "" Then
                strCor = Trim(strNomCorR)
            End If
            Ejecutar("INSERT INTO AnvMro (AnvMro_Num, AnvMro_NomLar, AnvMro_NomCor, AnvMro_Clasif) VALUES (@p0, @p1, @p2, @p3)", strNumMro, Trim(strNomLar), strCor, strCla)
        ElseIf bolBanReg0 Then
            Ejecutar("UPDATE AnvMro SET AnvMro_NomCor = @p0, AnvMro_Clasif = @p1 WHERE AnvMro_Num = @p2", strCor, strCla, strNumMro)
        End If
    End Sub

    ''' <summary>
    ''' Waiter's sales of the day (key strMroFecha). The line decides what is added: a ticket header its
    ''' account, notes and covers; a card payment its amount and tip; a cancelled item its cancellation;
    ''' an item its amount and units, and the count of his different PLUs.
    ''' </summary>
    Private Sub Grabar_VentaMro()
        Dim decImpM, decUniM, decCaiM, decCauM, decTarM, decProM As Decimal
        Dim intCueM, intNotM, intPerM, intCarM, intTarM, intProM, intPluM As Integer
        If bolBanReg0 Then
            If decImpTem > 0 Then
                intCueM = 1 : intNotM = intNotas : intPerM = intCli
            End If
        ElseIf Mid(strLinea, 31, 1) = "9" Then
            decTarM = decTarImpMro : intTarM = 1
            decProM = decProMro
            If decProMro <> 0 Then intProM = 1
        ElseIf bolCanc Then
            decCaiM = decImpMroCanc : decCauM = decCanMroCanc : intCarM = 1
        Else
            decImpM = decImpMro : decUniM = decCanMro
            Calcular_PlusVendidosMro()
            intPluM = intPluDifMro
        End If
        Grabar_Suma("UPDATE AnvVtaMro SET AnvVtaMro_Importe = AnvVtaMro_Importe + @p3, AnvVtaMro_Unidades = AnvVtaMro_Unidades + @p4, " &
                    "AnvVtaMro_PlusDif = CASE WHEN AnvVtaMro_PlusDif > @p5 THEN AnvVtaMro_PlusDif ELSE @p5 END, AnvVtaMro_CancImporte = AnvVtaMro_CancImporte + @p6, " &
                    "AnvVtaMro_CancUnidades = AnvVtaMro_CancUnidades + @p7, AnvVtaMro_CancRegistros = AnvVtaMro_CancRegistros + @p8, " &
                    "AnvVtaMro_Tarjetas = AnvVtaMro_Tarjetas + @p9, AnvVtaMro_TarNum = AnvVtaMro_TarNum + @p10, AnvVtaMro_Propina = AnvVtaMro_Propina + @p11, " &
                    "AnvVtaMro_ProNum = AnvVtaMro_ProNum + @p12, AnvVtaMro_Cuentas = AnvVtaMro_Cuentas + @p13, AnvVtaMro_Notas = AnvVtaMro_Notas + @p14, " &
                    "AnvVtaMro_Personas = AnvVtaMro_Personas + @p15 WHERE AnvVtaMro_MroFecha = @p0",
                    "INSERT INTO AnvVtaMro (AnvVtaMro_MroFecha, AnvVtaMro_Mro, AnvVtaMro_Fecha, AnvVtaMro_Importe, AnvVtaMro_Unidades, AnvVtaMro_PlusDif, " &
                    "AnvVtaMro_CancImporte, AnvVtaMro_CancUnidades, AnvVtaMro_CancRegistros, AnvVtaMro_Tarjetas, AnvVtaMro_TarNum, AnvVtaMro_Propina, " &
                    "AnvVtaMro_ProNum, AnvVtaMro_Cuentas, AnvVtaMro_Notas, AnvVtaMro_Personas) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15)",
                    strMroFecha, strNumMro, strAaaammdd, decImpM, decUniM, intPluM, decCaiM, decCauM, intCarM, decTarM, intTarM, decProM, intProM, intCueM, intNotM, intPerM)
    End Sub

    ''' <summary>Sales per hour of the day (key strHoraFec): a ticket header counts an account and its covers.</summary>
    Private Sub Grabar_VentaHora()
        Dim intCueH, intPerH As Integer
        If bolBanReg0 And decImpTem > 0 Then
            intCueH = 1 : intPerH = intCli
        End If
        Grabar_Suma("UPDATE AnvVtaHor SET AnvVtaHor_Importe = AnvVtaHor_Importe + @p3, AnvVtaHor_Unidades = AnvVtaHor_Unidades + @p4, " &
                    "AnvVtaHor_Cuentas = AnvVtaHor_Cuentas + @p5, AnvVtaHor_Personas = AnvVtaHor_Personas + @p6 WHERE AnvVtaHor_HoraFecha = @p0",
                    "INSERT INTO AnvVtaHor (AnvVtaHor_HoraFecha, AnvVtaHor_Hora, AnvVtaHor_Fecha, AnvVtaHor_Importe, AnvVtaHor_Unidades, AnvVtaHor_Cuentas, AnvVtaHor_Personas) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                    strHoraFec, strHora, strAaaammdd, decImpHor, decUniHor, intCueH, intPerH)
    End Sub

    ''' <summary>Sales per hour of the day and location (key strHorFecLoc).</summary>
    Private Sub Grabar_VentaHoraLoc()
        Dim intCueH, intPerH As Integer
        If bolBanReg0 And decImpTem > 0 Then
            intCueH = 1 : intPerH = intCli
        End If
        Grabar_Suma("UPDATE AnvVtaHorLoc SET AnvVtaHorLoc_Importe = AnvVtaHorLoc_Importe + @p4, AnvVtaHorLoc_Unidades = AnvVtaHorLoc_Unidades + @p5, " &
                    "AnvVtaHorLoc_Cuentas = AnvVtaHorLoc_Cuentas + @p6, AnvVtaHorLoc_Personas = AnvVtaHorLoc_Personas + @p7 WHERE AnvVtaHorLoc_HoraFechaLoc = @p0",
                    "INSERT INTO AnvVtaHorLoc (AnvVtaHorLoc_HoraFechaLoc, AnvVtaHorLoc_Hora, AnvVtaHorLoc_Fecha, AnvVtaHorLoc_Loc, AnvVtaHorLoc_Importe, AnvVtaHorLoc_Unidades, AnvVtaHorLoc_Cuentas, AnvVtaHorLoc_Personas) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                    strHorFecLoc, strHora, strAaaammdd, intLoc.ToString, decImpHor, decUniHor, intCueH, intPerH)
    End Sub

    ''' <summary>
    ''' Sales of the PLU in the day (key strPluFecha), or its cancellation (bolCanc), with its names and
    ''' the names of its super-category, category and sub-category.
    ''' </summary>
    Private Sub Grabar_VentaPlu()
        Grabar_Suma("UPDATE AnvVtaPlu SET AnvVtaPlu_VtaImporte = AnvVtaPlu_VtaImporte + @p8, AnvVtaPlu_VtaUnidades = AnvVtaPlu_VtaUnidades + @p9, " &
                    "AnvVtaPlu_CancImporte = AnvVtaPlu_CancImporte + @p10, AnvVtaPlu_CancUnidades = AnvVtaPlu_CancUnidades + @p11, " &
                    "AnvVtaPlu_CancRegs = AnvVtaPlu_CancRegs + @p12 WHERE AnvVtaPlu_PluFecha = @p0",
                    "INSERT INTO AnvVtaPlu (AnvVtaPlu_PluFecha, AnvVtaPlu_Plu, AnvVtaPlu_Fecha, AnvVtaPlu_NombLar, AnvVtaPlu_NombCor, AnvVtaPlu_NomSup, AnvVtaPlu_NomCat, AnvVtaPlu_NomSub, " &
                    "AnvVtaPlu_VtaImporte, AnvVtaPlu_VtaUnidades, AnvVtaPlu_CancImporte, AnvVtaPlu_CancUnidades, AnvVtaPlu_CancRegs) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)",
                    Valores_plu(strPluFecha))
    End Sub

    ''' <summary>The same as Grabar_VentaPlu per location (key strPluFechaLoc).</summary>
    Private Sub Grabar_VentaPluLoc()
        Dim objValores() As Object = Valores_plu(strPluFechaLoc)
        ReDim Preserve objValores(13)
        objValores(13) = intLoc.ToString
        Grabar_Suma("UPDATE AnvVtaPluLoc SET AnvVtaPluLoc_VtaImporte = AnvVtaPluLoc_VtaImporte + @p8, AnvVtaPluLoc_VtaUnidades = AnvVtaPluLoc_VtaUnidades + @p9, " &
                    "AnvVtaPluLoc_CancImporte = AnvVtaPluLoc_CancImporte + @p10, AnvVtaPluLoc_CancUnidades = AnvVtaPluLoc_CancUnidades + @p11, " &
                    "AnvVtaPluLoc_CancRegs = AnvVtaPluLoc_CancRegs + @p12 WHERE AnvVtaPluLoc_PluFechaLoc = @p0",
                    "INSERT INTO AnvVtaPluLoc (AnvVtaPluLoc_PluFechaLoc, AnvVtaPluLoc_Plu, AnvVtaPluLoc_Fecha, AnvVtaPluLoc_NombLar, AnvVtaPluLoc_NombCor, AnvVtaPluLoc_NomSup, AnvVtaPluLoc_NomCat, AnvVtaPluLoc_NomSub, " &
                    "AnvVtaPluLoc_VtaImporte, AnvVtaPluLoc_VtaUnidades, AnvVtaPluLoc_CancImporte, AnvVtaPluLoc_CancUnidades, AnvVtaPluLoc_CancRegs, AnvVtaPluLoc_Loc) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)",
                    objValores)
    End Sub

    ''' <summary>Key, PLU, date, names, then sale amount and units and cancelled amount, units and lines.</summary>
    Private Function Valores_plu(ByVal strLlave As String) As Object()
        Dim decImpP, decUniP, decCaiP, decCauP As Decimal
        Dim intCarP As Integer
        If bolCanc Then
            decCaiP = decImpPluCanc : decCauP = decCanPluCanc : intCarP = 1
        Else
            decImpP = decImpPlu : decUniP = decCanPlu
        End If
        Return New Object() {strLlave, strNumPlu, strAaaammdd, strNomPlu & "", Trim(strNcoPlu),
                             strNomSup(Val(Mid(strNumPlu, 1, 1))) & "", strNomCat(Val(Mid(strNumPlu, 1, 2))) & "", strNomSub(Val(Mid(strNumPlu, 1, 3))) & "",
                             decImpP, decUniP, decCaiP, decCauP, intCarP}
    End Function

    ''' <summary>Sales of the PLU by the waiter in the day (key strClave = waiter + PLU + date).</summary>
    Private Sub Grabar_VentaMroPluFec()
        Grabar_Suma("UPDATE AnvVtaMroPlu SET AnvVtaMroPlu_Unidades = AnvVtaMroPlu_Unidades + @p4, AnvVtaMroPlu_Importe = AnvVtaMroPlu_Importe + @p5 WHERE AnvVtaMroPlu_Clave = @p0",
                    "INSERT INTO AnvVtaMroPlu (AnvVtaMroPlu_Clave, AnvVtaMroPlu_Mro, AnvVtaMroPlu_Plu, AnvVtaMroPlu_Fecha, AnvVtaMroPlu_Unidades, AnvVtaMroPlu_Importe) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                    strClave, strNumMro, strNumPlu, strAaaammdd, decCanMroPluFec, decImpMroPluFec)
    End Sub

    ''' <summary>Sales of the PLU per hour of the day (key strClave = hour + PLU + date).</summary>
    Private Sub Grabar_VentaHorPluFec()
        Grabar_Suma("UPDATE AnvVtaHorPlu SET AnvVtaHorPlu_Unidades = AnvVtaHorPlu_Unidades + @p4, AnvVtaHorPlu_Importe = AnvVtaHorPlu_Importe + @p5 WHERE AnvVtaHorPlu_Clave = @p0",
                    "INSERT INTO AnvVtaHorPlu (AnvVtaHorPlu_Clave, AnvVtaHorPlu_Hora, AnvVtaHorPlu_Plu, AnvVtaHorPlu_Fecha, AnvVtaHorPlu_Unidades, AnvVtaHorPlu_Importe) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                    strClave, strHora, strNumPlu, strAaaammdd, decCanHorPluFec, decImpHorPluFec)
    End Sub

    ''' <summary>
    ''' Writes the day's totals (AnvVtaTot), per location (AnvVtaLoc), per menu type (AnvTipTot) and per
    ''' location and type (AnvTipLoc), replacing what the date had, then the yearly table (AnvVtaAnu).
    ''' </summary>
    Private Sub Grabar_Venta()
        intPlu = intMenTip(1) + intMenTip(2) + intMenTip(3)
        decImpTotA = decImpTot
        For intJ = 1 To 9
            decAbi(intJ) = decImp(intJ) - decTotImp(intJ)
        Next

        Const strColumnas As String = "_Importe, _Iva, _Unidades, _PlusDif, _PlusTotal, _AjustesImporte, _AjustesRegistros, _Cuentas, _Notas, _Personas, " &
            "_CancImporte, _CancUnidades, _CancRegistros, _Propina, _Abierto, _Tarjetas, _TarNum, _Efectivo, _EfeNum, _Otros, _ProNum, _Fecha"
        Const strValores As String = "@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20, @p21"

        Ejecutar("DELETE FROM AnvVtaTot WHERE AnvVtaTot_Fecha = @p0", strAaaammdd)
        Ejecutar("INSERT INTO AnvVtaTot (" & strColumnas.Replace("_", "AnvVtaTot_") & ") VALUES (" & strValores & ")",
                 decImpTot, decIvaTot, decUniTot, intPluDifTot, intPlu, decAjuImpTot, intAjuRegTot, intCueTot, intNotTot, intPerTot,
                 decCanImpTot, decCanUniTot, intCanRegTot, decProImpTot, decAbie, decTarj, intTarjNum, decEfec, intEfecNum, decOtro, intPropNum, strAaaammdd)

        Ejecutar("DELETE FROM AnvVtaLoc WHERE AnvVtaLoc_Fecha = @p0", strAaaammdd)
        Ejecutar("DELETE FROM AnvTipLoc WHERE AnvTipLoc_Fecha = @p0", strAaaammdd)
        For intJ = 1 To 9
            ' Only the locations that had sales, accounts or cancellations that day
            If decImp(intJ) <> 0 Or decTotImp(intJ) <> 0 Or intCue(intJ) <> 0 Or decCanImp(intJ) <> 0 Then
                Ejecutar("INSERT INTO AnvVtaLoc (" & strColumnas.Replace("_", "AnvVtaLoc_") & ", AnvVtaLoc_Loc) VALUES (" & strValores & ", @p22)",
                         decImp(intJ), decIva(intJ), decUni(intJ), intPluLoc(intJ), intPlu, decAjuImp(intJ), intAjuReg(intJ), intCue(intJ), intNot(intJ), intPer(intJ),
                         decCanImp(intJ), decCanUni(intJ), intCanReg(intJ), decProImp(intJ), decAbi(intJ), decTarjImp(intJ), intTarNum(intJ), decEfeImp(intJ), intEfeNum(intJ), decOtrImp(intJ), intProNum(intJ),
                         strAaaammdd, intJ.ToString)
                For intTip = 1 To 3
                    Define_strTip()
                    Ejecutar("INSERT INTO AnvTipLoc (AnvTipLoc_Fecha, AnvTipLoc_Loc, AnvTipLoc_Tipo, AnvTipLoc_Venta, AnvTipLoc_Plus) VALUES (@p0, @p1, @p2, @p3, @p4)",
                             strAaaammdd, intJ.ToString, strTip, decVtaLocTip(intJ, intTip), decPluLocTip(intJ, intTip))
                Next
            End If
        Next

        Ejecutar("DELETE FROM AnvTipTot WHERE AnvTipTot_Fecha = @p0", strAaaammdd)
        For intTip = 1 To 3
            Define_strTip()
            Ejecutar("INSERT INTO AnvTipTot (AnvTipTot_Fecha, AnvTipTot_Tipo, AnvTipTot_Venta, AnvTipTot_Plus, AnvTipTot_PlusDif, AnvTipTot_PlusTotal) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                     strAaaammdd, strTip, decVtaTip(intTip), decPluTip(intTip), intPluTip(intTip), intMenTip(intTip))
        Next

        Grabar_VentaAnual()
    End Sub
#End Region

End Class
