' Rolls a day's sales totals into yearly rows of the AnvVtaAnu table, one value per month, and
' extracts the daily backup archives those totals are computed from. Grabar_VentaAnual goes
' through 22 report codes. For each code it builds a key from code, day and month, and reads the
' stored row's twelve monthly values into decVecVta. It then replaces only the current month's
' slot and writes the row back, as an INSERT or an UPDATE depending on whether the read found a
' row. Descompacta_Ventas pulls one daily zip per date of the picked range out of a yearly
' archive, and Proceso_iniciar runs the per-day calculation chain. None of these routines take
' parameters, so each depends on form-level fields set by the steps before it.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmAud_ManAcuDiaAnt


    Inherits System.Windows.Forms.Form

    'Generales
    Dim cnnBDAnv As SqlConnection
    ''' <summary>
    ''' Shared by both INSERT and UPDATE paths of Grabar_Anual; its command is replaced on every
    ''' write.
    ''' </summary>
    Dim dapAnv As SqlDataAdapter
    Dim strAnv As String

    ''' <summary>
    ''' Reused for every read in Leer_VentaAnual and disposed in its Finally block.
    ''' </summary>
    Dim cmdDatos As SqlCommand
    Dim darDatos As SqlDataReader
    Dim strDatos As String

    Dim ZipForge1 As ComponentAce.Compression.ZipForge.ZipForge
    Dim strZip As String

    ''' <summary>
    ''' Set by Leer_VentaAnual and read right after by Grabar_Anual to choose between INSERT and
    ''' UPDATE, so no other read may run between the two.
    ''' </summary>
    Dim bolExisteRegistro As Boolean
    ''' <summary>
    ''' Checked by Proceso_iniciar after the copy and decompress steps to decide whether the day can
    ''' be processed.
    ''' </summary>
    Dim bolError As Boolean

    Dim intI As Integer
    Dim intPlu As Integer

    ''' <summary>
    ''' Count of days actually extracted or processed; it is added to, never reset here, so the
    ''' caller must zero it before a new range.
    ''' </summary>
    Dim intDiasAcum As Integer
    Dim intPerTot As Integer
    Dim intCueTot As Integer
    Dim intNotTot As Integer
    Dim intAjuRegTot As Integer
    Dim intCanRegTot As Integer
    Dim intPluDifTot As Integer

    Dim strFecha As String
    Dim strFechag As String

    ''' <summary>
    ''' Divisor for report code 19; a zero value makes that code store 0 instead of dividing.
    ''' </summary>
    Dim decTarj As Decimal
    Dim decImpTotA As Decimal
    ''' <summary>
    ''' Twelve monthly slots indexed 1 to 12 by month number, mirroring result columns 5 to 16 of an
    ''' AnvVtaAnu row and the AnvVtaAnu_01 to AnvVtaAnu_12 columns.
    ''' </summary>
    Dim decVecVta() As Decimal
    Dim decVSub() As Decimal
    Dim decVIva() As Decimal
    Dim decVTot() As Decimal
    Dim decVTar() As Decimal
    Dim decVCai() As Decimal
    Dim decVCar() As Decimal
    Dim decVDia() As Decimal
    Dim decVCta() As Decimal
    Dim decVNot() As Decimal
    Dim decVCli() As Decimal
    Dim decVPlu() As Decimal
    Dim decVAli() As Decimal
    Dim decVBeb() As Decimal
    Dim decVOtr() As Decimal
    Dim decVTan() As Decimal


    Dim decIvaTot As Decimal
    Dim decUniTot As Decimal
    Dim decAjuImpTot As Decimal
    Dim decProImpTot As Decimal
    Dim decCanImpTot As Decimal
    Dim decCanUniTot As Decimal

    Dim strRepDiaMes As String
    Dim strRep As String
    Dim strDia As String
    Dim strMes As String

    Dim datFecha As Date
    ''' <summary>
    ''' Declared Long because it is the loop counter compared against intMaxFecha, which holds a
    ''' DateDiff result.
    ''' </summary>
    Dim intFecha As Long
    Dim intMaxFecha As Long
    ''' <summary>
    ''' Name of the daily backup built from month, day and year; also used later by
    ''' Borrar_BKmmddaaaa, so it keeps the last date extracted.
    ''' </summary>
    Dim strBKmmddaaaa As String
    Dim strPathTrf As String


    ''' <summary>
    ''' strFechag must hold the date with the month at characters 5 to 6 and the day at 7 to 8.
    ''' Val(strMes) then turns the month into the 1 to 12 index of decVecVta.
    ''' </summary>
    Private Sub Grabar_VentaAnual()
        strDia = Mid(strFechag, 7, 2)
        strMes = Mid(strFechag, 5, 2)
        'Leer el registro VtaAnvAnu
        '1
        strRep = "01"
        ' Each block follows the same three steps: set the code, load that code's row for this day
        ' and month, overwrite only the current month's slot, and save. Reordering the steps would
        ' write the previous code's vector under the new key.
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decImpTotA
        Grabar_Anual()       'Insert o Update
        '2
        strRep = "02"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decIvaTot
        Grabar_Anual()       'Insert o Update
        '3
        strRep = "03"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decImpTotA + decIvaTot
        Grabar_Anual()       'Insert o Update
        '4
        strRep = "04"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decUniTot
        Grabar_Anual()       'Insert o Update
        '5
        strRep = "05"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intPluDifTot
        Grabar_Anual()       'Insert o Update
        '6
        strRep = "06"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decCanImpTot
        Grabar_Anual()       'Insert o Update
        '7
        strRep = "07"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decCanUniTot
        Grabar_Anual()       'Insert o Update
        '8
        strRep = "08"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intCanRegTot
        Grabar_Anual()       'Insert o Update
        '9
        strRep = "09"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decAjuImpTot
        Grabar_Anual()       'Insert o Update
        '10
        strRep = "10"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intAjuRegTot
        Grabar_Anual()       'Insert o Update
        '11
        strRep = "11"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intCueTot
        Grabar_Anual()       'Insert o Update
        '12
        strRep = "12"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intNotTot
        Grabar_Anual()       'Insert o Update
        '13
        strRep = "13"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intPerTot
        Grabar_Anual()       'Insert o Update
        '14
        strRep = "14"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decProImpTot
        Grabar_Anual()       'Insert o Update
        '15
        strRep = "15"
        Leer_RepDiaMes()
        ' Codes 15 to 17 store the gross total (amount plus tax) divided by accounts, notes and
        ' persons, with 0 when the divisor is zero. For example, 1000 + 160 over 20 accounts
        ' stores 58.
        If intCueTot = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            decVecVta(Val(strMes)) = (decImpTotA + decIvaTot) / intCueTot
        End If
        Grabar_Anual()       'Insert o Update
        '16
        strRep = "16"
        Leer_RepDiaMes()
        If intNotTot = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            decVecVta(Val(strMes)) = (decImpTotA + decIvaTot) / intNotTot
        End If
        Grabar_Anual()       'Insert o Update
        '17
        strRep = "17"
        Leer_RepDiaMes()
        If intPerTot = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            decVecVta(Val(strMes)) = (decImpTotA + decIvaTot) / intPerTot
        End If
        Grabar_Anual()       'Insert o Update
        '18
        strRep = "18"
        Leer_RepDiaMes()
        ' Percentage of adjustments over the gross total. For example, 58 of 1160 gives 5.
        If (decImpTotA + decIvaTot) = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            decVecVta(Val(strMes)) = (decAjuImpTot / (decImpTotA + decIvaTot)) * 100
        End If
        Grabar_Anual()       'Insert o Update
        '19
        strRep = "19"
        Leer_RepDiaMes()
        If decTarj = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            decVecVta(Val(strMes)) = (decProImpTot / decTarj) * 100
        End If
        Grabar_Anual()       'Insert o Update
        '20
        strRep = "20"
        Leer_RepDiaMes()
        If intCanRegTot = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            decVecVta(Val(strMes)) = decCanImpTot / intCanRegTot
        End If
        Grabar_Anual()       'Insert o Update
        '21
        strRep = "21"
        Leer_RepDiaMes()
        If (decImpTotA + decIvaTot) = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            decVecVta(Val(strMes)) = (decCanImpTot / (decImpTotA + decIvaTot)) * 100
        End If
        Grabar_Anual()       'Insert o Update
        '22
        strRep = "22"
        Leer_RepDiaMes()
        If intPlu = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            ' CDec makes the division run in Decimal. For example, 30 distinct items out of 120
            ' stores 25.
            decVecVta(Val(strMes)) = (CDec(intPluDifTot) / intPlu) * 100
        End If
        Grabar_Anual()       'Insert o Update

    End Sub

    Private Sub Leer_RepDiaMes()
        'Concatena, Inicia el vector y lee los registros de VenAnvAnu
        strRepDiaMes = strRep + strDia + strMes
        Iniciar_VecVta()
        Leer_VentaAnual()

    End Sub

    ''' <summary>
    ''' Column ordinals 5 to 16 are read as Decimal, so those columns must not be NULL. If the query
    ''' throws, bolExisteRegistro stays False and the next write becomes an INSERT.
    ''' </summary>
    Private Sub Leer_VentaAnual()
        'Lee el Importe Total
        bolExisteRegistro = False
        Try
            strAnv = "SELECT * FROM AnvVtaAnu WHERE AnvVtaAnu_RepDiaMes = " + PreparaStr(strRepDiaMes)
            cmdDatos = New SqlCommand(strAnv, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                ' Only the first matching row is used; any further rows with the same key are
                ' ignored.
                If darDatos.Read Then
                    decVecVta(1) = darDatos.GetDecimal(5)
                    decVecVta(2) = darDatos.GetDecimal(6)
                    decVecVta(3) = darDatos.GetDecimal(7)
                    decVecVta(4) = darDatos.GetDecimal(8)
                    decVecVta(5) = darDatos.GetDecimal(9)
                    decVecVta(6) = darDatos.GetDecimal(10)
                    decVecVta(7) = darDatos.GetDecimal(11)
                    decVecVta(8) = darDatos.GetDecimal(12)
                    decVecVta(9) = darDatos.GetDecimal(13)
                    decVecVta(10) = darDatos.GetDecimal(14)
                    decVecVta(11) = darDatos.GetDecimal(15)
                    decVecVta(12) = darDatos.GetDecimal(16)
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The INSERT supplies key, code, day, month, strFechag and the twelve monthly values by column
    ''' position. The UPDATE rewrites all twelve months, so months not touched today keep the values
    ''' just read.
    ''' </summary>
    Private Sub Grabar_Anual()
        ' Si existe el registro se actualiza, sino se da de alta.
        If bolExisteRegistro = False Then
            Try
                strAnv = "INSERT INTO AnvVtaAnu VALUES (" + PreparaStr(strRepDiaMes) + "," + PreparaStr(strRep) + "," + PreparaStr(strDia) + "," + PreparaStr(strMes) + "," + PreparaStr(strFechag) + "," + PreparaStr(decVecVta(1)) + "," + PreparaStr(decVecVta(2)) + "," + PreparaStr(decVecVta(3)) + "," + PreparaStr(decVecVta(4)) + "," + PreparaStr(decVecVta(5)) + "," + PreparaStr(decVecVta(6)) + "," + PreparaStr(decVecVta(7)) + "," + PreparaStr(decVecVta(8)) + "," + PreparaStr(decVecVta(9)) + "," + PreparaStr(decVecVta(10)) + "," + PreparaStr(decVecVta(11)) + "," + PreparaStr(decVecVta(12)) + ")"
                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try
                strAnv = "UPDATE AnvVtaAnu SET " + "AnvVtaAnu_01 = " + PreparaStr(decVecVta(1)) + " ," + "AnvVtaAnu_02 = " + PreparaStr(decVecVta(2)) + " ," + "AnvVtaAnu_03 = " + PreparaStr(decVecVta(3)) + " ," + "AnvVtaAnu_04 = " + PreparaStr(decVecVta(4)) + " ," + "AnvVtaAnu_05 = " + PreparaStr(decVecVta(5)) + " ," + "AnvVtaAnu_06 = " + PreparaStr(decVecVta(6)) + " ," + "AnvVtaAnu_07 = " + PreparaStr(decVecVta(7)) + " ," + "AnvVtaAnu_08 = " + PreparaStr(decVecVta(8)) + " ," + "AnvVtaAnu_09 = " + PreparaStr(decVecVta(9)) + " ," + "AnvVtaAnu_10 = " + PreparaStr(decVecVta(10)) + " ," + "AnvVtaAnu_11 = " + PreparaStr(decVecVta(11)) + " ," + "AnvVtaAnu_12 = " + PreparaStr(decVecVta(12)) + " WHERE AnvVtaAnu_RepDiaMes = " + PreparaStr(strRepDiaMes)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Zeroes slots 1 to 12 of fifteen monthly arrays and leaves slot 0 as it is; each array must
    ''' already be sized to at least index 12 or this loop throws.
    ''' </summary>
    Private Sub Iniciar_Vvta()
        For intI = 1 To 12
            decVSub(intI) = 0
            decVIva(intI) = 0
            decVTot(intI) = 0
            decVTar(intI) = 0
            decVCai(intI) = 0
            decVCar(intI) = 0
            decVDia(intI) = 0
            decVCta(intI) = 0
            decVNot(intI) = 0
            decVCli(intI) = 0
            decVPlu(intI) = 0
            decVAli(intI) = 0
            decVBeb(intI) = 0
            decVOtr(intI) = 0
            decVTan(intI) = 0
        Next
    End Sub
    Dim strFuente As String                 'Path + Archivo a descomprimir
    Dim strPathFuente As String             'Path de donde se descomprime el archivo fuente
    Dim strPathDestino As String            'Path donde es descomprimido el archivo fuente
    Dim strDestino As String                'Path del archivo a buscar
    Dim ExisteCarpeta As Boolean            'Resultado de la búsqueda de carpeta

    ''' <summary>
    ''' Takes the drive from the first two characters of the current directory. It creates BDrive
    ''' there, then a ZBack folder suffixed with modClaveLoc inside it. Both branches end by making
    ''' sure that subfolder exists, and any creation error is swallowed. strDestino is left pointing
    ''' at the subfolder.
    ''' </summary>
    Private Sub Verificar_carpeta()
        strDestino = Mid(CurDir, 1, 2) + "\BDrive"
        ExisteCarpeta = Directory.Exists(strDestino)
        If ExisteCarpeta = False Then
            Try
                MkDir(strDestino)
                strDestino = Mid(CurDir, 1, 2) + "\BDrive\ZBack" + modClaveLoc
                ExisteCarpeta = Directory.Exists(strDestino)
                If ExisteCarpeta = False Then
                    Try
                        MkDir(strDestino)
                    Catch exSub As Exception
                        'Nothing
                    End Try
                End If
            Catch exc As Exception
                'Nothing
            End Try
        Else
            Try
                strDestino = Mid(CurDir, 1, 2) + "\BDrive\ZBack" + modClaveLoc
                ExisteCarpeta = Directory.Exists(strDestino)
                If ExisteCarpeta = False Then
                    Try
                        MkDir(strDestino)
                    Catch exSub As Exception
                        'Nothing
                    End Try
                End If
            Catch exc As Exception
                'Nothing
            End Try

        End If
    End Sub

    Private Sub Descompacta_Ventas()
        ' Inclusive day count of the range; picking the same date twice gives 1.
        intMaxFecha = DateDiff(DateInterval.Day, dtpFecha1.Value.Date, dtpFecha2.Value.Date) + 1
        strPathFuente = Mid(CurDir, 1, 2) + "\TrfCnr\Baks\"
        strPathDestino = Mid(CurDir, 1, 2) + "\BDrive\ZBack" + modClaveLoc
        strDestino = Mid(CurDir, 1, 2) + "\BDrive\ZBack" + modClaveLoc
        strFuente = Mid(CurDir, 1, 2) + "\TrfCnr\Baks\" + modClaveLoc + "-" + modAno + ".zip"
        ' Changing into the destination folder keeps the drive used by the later CurDir calls
        ' unchanged, since Mid takes only the drive part.
        ChDir(strPathDestino)
        Try
            strZip = strFuente
            ZipForge1.FileName = strZip
            ZipForge1.OpenArchive(FileMode.Open)
            ZipForge1.BaseDir = strDestino

            datFecha = dtpFecha1.Value.Date

            ' Progress shows the share of days walked. For example, day 3 of 10 shows 30.0%.
            For intFecha = 1 To intMaxFecha
                strFecha = datFecha.ToShortDateString ' String(10)
                PBar2.PerformStep()
                lblFecMsg.Text = Mid(strFecha, 1, 10)
                lblAvance.Text = Format(intFecha / intMaxFecha, "##0.0%").ToString
                Try
                    strBKmmddaaaa = "BK" + Format(datFecha.Month, "00") + Format(datFecha.Day, "00") & datFecha.Year & ".zip"
                    ' A day whose backup is not in the yearly archive raises here and is skipped
                    ' by the inner Catch, so the loop always advances to the next date.
                    ZipForge1.ExtractFiles(strBKmmddaaaa)
                    strDestino = Mid(CurDir, 1, 2) + "\BDrive\ZBack" + modClaveLoc + "\" + strBKmmddaaaa
                    ' Dir returns an empty string when the file is absent, so only days that
                    ' really landed on disk are counted.
                    If Dir(strDestino) <> "" Then
                        intDiasAcum = intDiasAcum + 1
                    End If
                Catch exSub As Exception
                    'Nothing
                End Try
                datFecha = datFecha.AddDays(1.0#)
            Next
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even when opening the archive failed, so CloseArchive is called on an unopened
            ' archive too.
            ZipForge1.CloseArchive()
        End Try
        PBar2.Visible = False
        lblAcuDia.Visible = False
        lblFecMsg.Visible = False
        lblAvance.Visible = False

        ' The summary appears only for multi-day ranges; a single day reports its own failure in
        ' Proceso_iniciar.
        If dtpFecha1.Value.Date <> dtpFecha2.Value.Date Then
            MessageBox.Show("Fueron instalados " + intDiasAcum.ToString + " días, de " + intMaxFecha.ToString + " solicitados", "Fin de proceso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Kill uses the bare file name, so the ChDir into strPathTrf must come first. Errors such as
    ''' the file being absent are ignored.
    ''' </summary>
    Private Sub Borrar_BKmmddaaaa()
        ChDir(strPathTrf)
        Try
            Kill(strBKmmddaaaa)
        Catch ex As Exception
            'Nothing
        End Try
    End Sub

    Private Sub Proceso_iniciar()

        Inicia_camposCalcular()
        Borrar_archivos()
        Copiar_BKmmddaaaa()
        Descompacta_Bkmmddaaaa()
        ' The calculation chain runs only if the copy and decompress steps left bolError False.
        If bolError = False Then

            ' Respaldar_PosB is paired with Restaurar_PosB in both validation branches, so the
            ' state it saves is restored whether or not the day's files are valid.
            Respaldar_PosB()
            Crear_AscB()
            If Valida_archivosTransf() = True Then
                Calcular_RegistrosOrder1()
                Carga_TitulosCategorias()
                Parametros_ProgressBar()
                Calcular_MenuTipo()
                Borrar_plus()
                Calcular_venta()
                Calcular_PlusVendidosTotal()
                Grabar_Venta()
                ' Counts a day as processed only after Grabar_Venta completes.
                intDiasAcum = intDiasAcum + 1
                Restaurar_PosB()
            Else
                Restaurar_PosB()
                ' The missing-sale warning appears only when a single date was requested. This
                ' branch prints the full date text, while the error branch below keeps only its
                ' first 10 characters.
                If dtpFecha1.Value.Date = dtpFecha2.Value.Date Then
                    MessageBox.Show("No existe la venta del " + datFecha.Date.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Else
            If dtpFecha1.Value.Date = dtpFecha2.Value.Date Then
                MessageBox.Show("No existe la venta del " + Mid(datFecha.Date.ToString, 1, 10), "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

    End Sub
    'Componentes
    Friend WithEvents dtpFecha1 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Together with dtpFecha1 this picker bounds the processed range, and only the date part of
    ''' each value is used.
    ''' </summary>
    Friend WithEvents dtpFecha2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents PBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblAcuDia As System.Windows.Forms.Label
    Friend WithEvents lblFecMsg As System.Windows.Forms.Label
    Friend WithEvents lblAvance As System.Windows.Forms.Label

End Class
