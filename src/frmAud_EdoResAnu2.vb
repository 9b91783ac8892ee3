' Builds a twelve-month income statement in a grid and hands its views to a shared print form for
' a listing, a bar chart of one line and a pie chart of group totals. Rows come from vwResAnual in
' aOrd order, and each row's aReg1 picks how it is filled: journal sums from vwDiaGrl for an
' account prefix, a +/- formula over accounts, a formula over earlier subtotals, or blanking.
' Crear_EdoRes runs one pass per month up to the chosen month, then a cumulative pass into Tot.
' Methods exchange data through form fields such as dr1, intMes, intPer, decTot and decSum, so
' callers must set these before each call.
Imports System.Data.SqlClient

Public Class frmAud_EdoResAnu2

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    '20071003
    Private claExhibeLogo As New claseExhibeLogo
    Private frmMsgCalculando As New frmAud_Calculando
    ''' <summary>
    ''' Each connection field is given modstrcnnBDCnt again before every Open, because the methods
    ''' that use it dispose it in a Finally block or at the end of a calculation.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCntCdx5 As New SqlConnection
    Dim cnnBDCntCdxRes As New SqlConnection
    Dim cnnBDCntCdxTot As New SqlConnection
    Dim cnnBDCntTot As New SqlConnection
    Dim cnnBDCntMay As New SqlConnection
    Dim cnnBDCntRub As New SqlConnection
    Dim dapCnt As New SqlDataAdapter
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim davCdx As New DataView
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable
    Dim davCdx3 As New DataView
    Dim datCdx3 As New DataTable
    Dim strCdx As String
    Dim dapCdx5 As New SqlDataAdapter
    Dim dasCdx5 As New DataSet
    Dim davCdx5 As New DataView
    Dim datCdx5 As New DataTable
    Dim strCdx5 As String
    Dim cmdRub As New SqlCommand
    Dim strRub As String
    Dim dapCdxTot As New SqlDataAdapter
    Dim dasCdxTot As New DataSet
    Dim davCdxTot As New DataView
    Dim strCdxTot As String
    Dim dapMay As New SqlDataAdapter
    Dim dasMay As New DataSet
    Dim datMay As New DataTable
    Dim strMay As String
    Dim dapTot As New SqlDataAdapter
    Dim dasTot As New DataSet
    Dim strTot As String
    Dim frmImpCatalogo As New frmAud_ImpReportes
    Dim strPrm As String
    ''' <summary>
    ''' Key of the CntPrm row that Leer_Parametros and Leer_Parametros2 select.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim strClaveParametros As String
    Dim intMensaje As Integer
    Dim intI As Integer
    Dim bolNuevoCdx As Boolean
    Dim strCtaContab As String
    Dim bolExisteMay As Boolean
    Dim bolExisteRegistro As Boolean
    Dim decTot As Decimal
    Dim decAct As Decimal
    Dim decPas As Decimal
    Dim decCap As Decimal
    Dim decRes As Decimal
    Dim intJ As Integer
    Dim intP As Integer
    ''' <summary>
    ''' Sign applied to debits minus credits: -1 for accounts whose first digit is 4, 1 for 5.
    ''' Calcular_DecTot sets it and the balance queries read it.
    ''' </summary>
    Dim intM As Integer
    Dim intL As Integer
    Dim intMaxL As Integer
    Dim intReg As Integer
    Dim intLen As Integer
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strCta1 As String
    Dim strNom1 As String
    Dim strTot1 As String
    Dim strCta2 As String
    Dim strNom2 As String
    Dim strTot2 As String
    Dim strCta As String
    Dim strNom As String
    Dim strCtaX As String
    Dim strNumX As String
    Dim strReg1 As String
    Dim strReg2 As String
    Dim strNum1 As String
    Dim strNum2 As String
    Dim strFor1 As String
    Dim strFor2 As String
    Dim strCtaMay As String
    Dim strNomMay As String
    Dim decTot1 As Decimal
    Dim decTot2 As Decimal
    Dim decSum As Decimal
    Dim strSig As String
    Dim strSigA As String
    Dim strSigS As String
    Dim strMesOpeAnt As String
    Dim strFiltro As String
    Dim strReg As String
    Dim StrTc As String
    Dim strMon As String
    Dim strMes As String
    ''' <summary>
    ''' Subtotals of formula rows (aReg1 = 1), indexed by the row's aNum1 from 0 to 100 and read
    ''' back by subtotal rows (aReg1 = 2). Values carry over from one pass to the next until they
    ''' are overwritten.
    ''' </summary>
    Dim decSubTot(100) As Decimal
    ''' <summary>
    ''' Only elements 1 and 2 are used, for the two sp_ResMes results of one month.
    ''' </summary>
    Dim decRub(3) As Decimal
    Dim decRubro As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDeb As Decimal
    Dim decHab As Decimal
    ''' <summary>
    ''' Set to 1 while a month column is filled from that month's movements alone, and to 2 while
    ''' Tot is filled from movements up to modMesOpe.
    ''' </summary>
    Dim intPer As Integer
    ''' <summary>
    ''' Month being filled, from 1 to 12. It picks the column in AsignaDecTot_Mes and
    ''' AsignaDecSum_Mes and the rate in Crear_ResultadosDlls.
    ''' </summary>
    Dim intMes As Integer
    Dim intS As Integer
    Dim intCon As Integer
    Dim intMax As Integer
    Dim decMes(13) As Decimal
    ''' <summary>
    ''' Monthly rates from CntPrm columns 12 to 23, stored at indexes 1 to 12. A month left at 0
    ''' converts to 0 in Dolares.
    ''' </summary>
    Dim decTc(12) As Decimal
    Dim decIng As Decimal
    Dim decEgr As Decimal
    Dim decUti As Decimal
    Dim decImp As Decimal
    Dim decCto As Decimal
    Dim decGto As Decimal
    Dim strOrd As String
    Dim Respuesta
    Private claRegSeg As New claseRegistraSeguridad

#End Region

#Region " Controles "

    ''' <summary>
    ''' Parameters must be read before Exhibe_Grid and the month setup, because modMesOpe, the rates
    ''' and the aOrd keys all come from CntPrm. Setting cmbMes.SelectedIndex below raises
    ''' cmbMes_SelectedIndexChanged, which enables button 8, so the first print triggers a
    ''' recalculation.
    ''' </summary>
    Private Sub frmAud_EdoResAnu2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modCtaContab = ""
        strClaveParametros = "0001"
        Leer_Parametros()
        Leer_Parametros2()
        Cursor.Current = Cursors.WaitCursor
        Exhibe_Grid()
        Cursor.Current = Cursors.Default
        intCon = 0
        ' With an empty result CurrentRowIndex is -1, and Asigna_Campos would read row -1, so the
        ' selection is skipped.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(0)
            Asigna_Campos()
        End If
        ' Both methods read modMesOpe, so they give the name and last day of the operating month
        ' from CntPrm, not of the month chosen in cmbMes.
        Nombre_Mes() : Calcular_UltDia()
        lblNomMes.Text = modNomMes
        ' Pads the month to two digits, so "3" becomes "03". CInt then maps month 3 to combo index
        ' 2.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        dtpFecImp.Value = Today.Date
        cmbMes.SelectedIndex = CInt(modMesOpe) - 1
        dtpFecImp.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are told apart by their position in the toolbar: 2 prints the statement, 4
        ' prints the bar chart of the selected line, 6 prints the pie chart and 8 recalculates.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' Button 8 stays enabled while the grid is stale, so printing first recalculates.
                ' Once Crear_EdoRes has disabled it, printing uses the figures already in the
                ' grid.
                If tbaPrincipal.Buttons(8).Enabled Then
                    Exhibe_Grid()
                    Crear_EdoRes()
                    If chkDll.Checked Then Calcular_Dolares()
                End If
                Try
                    modRep = 20
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    If chkDll.Checked Then
                        modMon = "1"
                        strMon = "Dólares"
                    Else
                        modMon = "0"
                        strMon = ""
                    End If
                    ' Comparing short date strings ignores the time of day. modFecSta becomes "f"
                    ' only when a print date other than today was chosen.
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    modDataView = davCdx
                    ' The module-level mod* values are all set before ShowDialog, and ShowDialog
                    ' blocks until the print form closes.
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Estado de Resultados Anual. " + strMon
                    ' strTipo and strActividad are set first because Registra_seguridad takes no
                    ' arguments.
                    Registra_seguridad()
                    bolNuevoCdx = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
                Cursor.Current = Cursors.Default
            Case 4
                Cursor.Current = Cursors.WaitCursor
                modRep = 21
                intS = grdCdx.CurrentRowIndex
                ' Copies the rows into a clone of the table so the filter below acts on a separate
                ' view, while davCdx and the grid keep every row. After this line datCdx points to
                ' the copy.
                datCdx = davCdx.Table.Clone
                For intI = 0 To davCdx.Count - 1
                    datCdx.ImportRow(davCdx(intI).Row)
                Next
                davCdx2 = New DataView
                davCdx2 = datCdx.DefaultView
                ' Keeps only the rows whose aCon equals the current row's. For example, an aCon of
                ' 7 gives the filter (aCon = '7'), with the value quoted by PreparaStr.
                strFiltro = "(aCon = " & PreparaStr(davCdx(grdCdx.CurrentRowIndex).Item("aCon").ToString.Trim) & ")"
                davCdx2.RowFilter = strFiltro
                ' Errors in this branch are caught without any message, unlike the listing branch.
                Try
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    If chkDll.Checked Then
                        modMon = "1"
                        strMon = "Dólares"
                    Else
                        modMon = "0"
                        strMon = ""
                    End If
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    modDataView = davCdx2
                    frmImpCatalogo.ShowDialog()
                    If chkDll.Checked Then
                        strFiltro = ""
                        davCdx2.RowFilter = strFiltro
                    End If
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de Barras de Estado de Resultados Anual. " + strMon
                    Registra_seguridad()
                    grdCdx.Select(intS)
                Catch ex As Exception
                End Try
                Cursor.Current = Cursors.Default
            Case 6
                Cursor.Current = Cursors.WaitCursor
                modPeriodo = modNomMes
                modRep = 22
                ' The dollar version sums converted sp_ResMes results into three totals. The peso
                ' version copies four grid lines found by aOrd.
                If chkDll.Checked Then
                    Crear_ResultadosDlls()
                Else
                    Crear_Resultados()
                End If
                Try
                    modFecImp = dtpFecImp.Value.ToShortDateString
                    modFecSta = " "
                    If chkDll.Checked Then
                        modMon = "1"
                        strMon = "Dólares"
                    Else
                        modMon = "0"
                        strMon = ""
                    End If
                    If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    modDataView = davCdxTot
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de Pastel de Estados de Resultados. " + strMon
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                Cursor.Current = Cursors.Default
            Case 8
                Cursor.Current = Cursors.WaitCursor
                ' Same recalculation as printing with a stale grid. Crear_EdoRes resets the cursor
                ' itself at the end.
                Exhibe_Grid()
                Crear_EdoRes()
                If chkDll.Checked Then Calcular_Dolares()
        End Select
    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick, so a single click already updates intCon and modNomCta.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        '20071003
        If grdCdx.CurrentRowIndex <> -1 Then
            Asigna_Campos()
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Checking converts the current figures. Unchecking reloads the grid and recalculates from the
    ''' journal.
    ''' </summary>
    Private Sub chkDll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDll.CheckedChanged
        Cursor.Current = Cursors.WaitCursor
        If chkDll.Checked Then
            ' The division is applied to whatever values the grid holds, so they must still be the
            ' peso figures.
            Calcular_Dolares()
        Else
            Exhibe_Grid()
            intMax = (cmbMes.SelectedIndex + 2) * davCdx.Count
            Parametros_ProgressBar()
            Crear_EdoRes()
        End If
    End Sub

    Private Sub Asigna_Campos()
        ' CInt throws on a DBNull aCon. Every caller shown checks first that the grid has a
        ' current row or that davCdx has rows.
        intCon = CInt(davCdx(grdCdx.CurrentRowIndex).Item("aCon"))
        modNomCta = CStr(davCdx(grdCdx.CurrentRowIndex).Item("aNom1"))
        modNomCta = modNomCta.Trim
    End Sub

    Private Sub Exhibe_Grid()
        '20071003
        Try
            grdCdx.DataSource = Nothing        'Mono: la rejilla no se recupera si su tabla se vuelve a llenar estando ligada
            ' Clears the rows of every table in dasCdx, so Fill does not append a second copy of
            ' the grid rows.
            dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' The aOrd order matters to the calculation: subtotal rows (aReg1 = 2) read decSubTot
            ' entries that formula rows placed above them fill in the same pass.
            strCdx = "SELECT * FROM vwResAnual ORDER BY aOrd"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCnt)
            dapCdx.Fill(dasCdx, "tblGrid")
            datCdx = dasCdx.Tables("tblGrid")
            davCdx = New DataView
            ' davCdx is the unfiltered default view, so its Count equals the table's row count.
            ' The calculation loops rely on this when they index the table's Rows by view
            ' position.
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx
            If grdCdx.CurrentRowIndex <> -1 Then
                grdCdx.Select(0)
                Asigna_Campos()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Calcular_Rubro()
        Try
            ' Runs on cnnBDCntRub, which the caller must already have opened; Crear_ResultadosDlls
            ' opens it around its month loop.
            cmdRub = New SqlCommand(strRub, cnnBDCntRub)
            ' The scalar result is converted to Decimal. A DBNull result fails the conversion, the
            ' message is shown and decRubro keeps its previous value.
            decRubro = cmdRub.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRub.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the peso pie-chart data. It loads vwGre, takes the Tot of four grid rows located by
    ''' the aOrd keys from Leer_Parametros2, and writes those amounts by position into that table.
    ''' It reads the grid as last calculated.
    ''' </summary>
    Private Sub Crear_Resultados()
        Try
            dasCdxTot.Clear()
            cnnBDCntCdxTot.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxTot.Open()
            strCdxTot = "SELECT * FROM vwGre"
            dapCdxTot.SelectCommand = New SqlClient.SqlCommand(strCdxTot, cnnBDCntCdxTot)
            dapCdxTot.Fill(dasCdxTot, "tblTotGre")
            davCdxTot = New DataView
            davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxTot.Dispose()
            cnnBDCntCdxTot.Close()
            cnnBDCntCdxTot.Dispose()
        End Try

        strOrd = modResIng
        ' Left-pads the key to three digits to match aOrd, so "12" becomes "012". A key longer
        ' than three characters makes StrDup fail on a negative count.
        strOrd = StrDup(3 - Len(strOrd), "0") & strOrd
        Buscar_StrOrd()
        decIng = decImp

        strOrd = modResCto
        strOrd = StrDup(3 - Len(strOrd), "0") & strOrd
        Buscar_StrOrd()
        decCto = decImp

        strOrd = modResGto
        strOrd = StrDup(3 - Len(strOrd), "0") & strOrd
        Buscar_StrOrd()
        decGto = decImp

        strOrd = modResRes
        strOrd = StrDup(3 - Len(strOrd), "0") & strOrd
        Buscar_StrOrd()
        decRes = decImp

        ' Rows are filled by position only: row 0 gets the first amount and row 3 the fourth. Any
        ' row past index 3 keeps its loaded value, and with fewer rows the remaining amounts are
        ' dropped.
        For intI = 0 To davCdxTot.Count - 1
            Try
                dr1 = dasCdxTot.Tables("tblTotGre").Rows(intI)
                Select Case intI
                    Case 0 : dr1.Item("aTot") = decIng
                    Case 1 : dr1.Item("aTot") = decCto
                    Case 2 : dr1.Item("aTot") = decGto
                    Case 3 : dr1.Item("aTot") = decRes
                End Select
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
        davCdxTot = New DataView
        davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
    End Sub

    ''' <summary>
    ''' Linear search of the grid table for the first row whose aOrd equals strOrd, leaving its Tot
    ''' in decImp; with no match decImp stays 0. It assigns the shared intI and dr1, so it must not
    ''' run inside another loop that uses them.
    ''' </summary>
    Private Sub Buscar_StrOrd()
        decImp = 0
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblGrid").Rows(intI)
                If dr1.Item("aOrd") = strOrd Then
                    decImp = dr1.Item("Tot")
                    Exit For
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Builds the dollar pie-chart data from sp_ResMes instead of the grid. For each month from 1
    ''' to the chosen month it gets two amounts, converts each at that month's rate, and adds them
    ''' into decIng, decEgr and their difference decUti. modMesOpe is saved, overwritten per month
    ''' and restored afterwards.
    ''' </summary>
    Private Sub Crear_ResultadosDlls()
        Try
            dasCdxTot.Clear()
            cnnBDCntCdxTot.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxTot.Open()
            strCdxTot = "SELECT * FROM vwGre"
            dapCdxTot.SelectCommand = New SqlClient.SqlCommand(strCdxTot, cnnBDCntCdxTot)
            ' Loaded under the table name tblTot, separate from the tblTotGre used by the peso
            ' version, so both tables can live in dasCdxTot.
            dapCdxTot.Fill(dasCdxTot, "tblTot")
            davCdxTot = New DataView
            davCdxTot = dasCdxTot.Tables("tblTot").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxTot.Dispose()
            cnnBDCntCdxTot.Close()
            cnnBDCntCdxTot.Dispose()
        End Try

        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") & modMesOpe
        decIng = 0 : decEgr = 0 : decUti = 0
        cnnBDCntRub.ConnectionString = modstrcnnBDCnt
        cnnBDCntRub.Open()
        ' March (index 2) runs months 1 to 3. In month 3, a first amount of 20000 at a rate of 20
        ' adds 1000 to decIng.
        For intMes = 1 To cmbMes.SelectedIndex + 1
            modMesOpe = StrDup(2 - Len(intMes.ToString.Trim), "0") & intMes.ToString.Trim
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim

            Calcular_decResDlls()
            decRub(1) = Dolares(decRub(1), decTc(intMes))
            decRub(2) = Dolares(decRub(2), decTc(intMes))
            ' Calcular_decResDlls computed decRes in pesos, so it is recomputed here from the
            ' converted amounts.
            decRes = decRub(1) - decRub(2)

            decIng += decRub(1)
            decEgr += decRub(2)
            decUti += decRes
        Next
        cnnBDCntRub.Close()
        cnnBDCntRub.Dispose()
        modMesOpe = StrDup(2 - Len(strMesOpeAnt.Trim), "0") & strMesOpeAnt.Trim

        ' Only rows 0 to 2 receive totals, again by position alone.
        For intI = 0 To davCdxTot.Count - 1
            Try
                dr1 = dasCdxTot.Tables("tblTot").Rows(intI)
                Select Case intI
                    Case 0 : dr1.Item("aTot") = decIng
                    Case 1 : dr1.Item("aTot") = decEgr
                    Case 2 : dr1.Item("aTot") = decUti
                End Select
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
        davCdxTot = New DataView
        davCdxTot = dasCdxTot.Tables("tblTot").DefaultView
    End Sub

    Private Sub Calcular_Dlls()
        For intI = 0 To davCdxTot.Count - 1
            Try
                dr1 = dasCdxTot.Tables("tblTot").Rows(intI)
                Try
                    dr1.Item("Ene") = dr1.Item("Ene") / decTc(1)
                    dr1.Item("Feb") = dr1.Item("Feb") / decTc(2)
                    dr1.Item("Mar") = dr1.Item("Mar") / decTc(3)
                    dr1.Item("Abr") = dr1.Item("Abr") / decTc(4)
                    dr1.Item("May") = dr1.Item("May") / decTc(5)
                    dr1.Item("Jun") = dr1.Item("Jun") / decTc(6)
                    dr1.Item("Jul") = dr1.Item("Jul") / decTc(7)
                    dr1.Item("Ago") = dr1.Item("Ago") / decTc(8)
                    dr1.Item("Sep") = dr1.Item("Sep") / decTc(9)
                    dr1.Item("Oct") = dr1.Item("Oct") / decTc(10)
                    dr1.Item("Nov") = dr1.Item("Nov") / decTc(11)
                    dr1.Item("Dic") = dr1.Item("Dic") / decTc(12)

                    dr1.Item("Tot") = dr1.Item("Ene") + dr1.Item("Feb") + _
                                      dr1.Item("Mar") + dr1.Item("Abr") + _
                                      dr1.Item("May") + dr1.Item("Jun") + _
                                      dr1.Item("Jul") + dr1.Item("Ago") + _
                                      dr1.Item("Sep") + dr1.Item("Oct") + _
                                      dr1.Item("Nov") + dr1.Item("Dic")
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Fills every grid row for each month up to the chosen one, then fills Tot. The connections
    ''' are opened once around all passes and outside any Try, so a failed Open reaches the caller.
    ''' </summary>
    Private Sub Crear_EdoRes()
        ' Saved because the month loop overwrites modMesOpe; the value is restored at the end.
        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") & modMesOpe

        ' The bar takes one step per row per pass: one pass for each month plus the cumulative
        ' pass. March is index 2, so 3 + 1 = 4 = (2 + 2) passes, times the row count.
        intMax = (cmbMes.SelectedIndex + 2) * davCdx.Count
        Parametros_ProgressBar()

        intPer = 1

        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()

        cnnBDCntCdx5.ConnectionString = modstrcnnBDCnt
        cnnBDCntCdx5.Open()

        ' Each pass sets modMesOpe to the two-digit month, so 7 becomes "07", which
        ' Calcular_SaldosMes uses in its aMes filter.
        For intMes = 1 To cmbMes.SelectedIndex + 1
            modMesOpe = StrDup(2 - Len(intMes.ToString.Trim), "0") & intMes.ToString.Trim
            Calcular_DecTot()
        Next

        ' The cumulative pass runs with modMesOpe still at the loop's last month, so Tot covers
        ' month 1 through the chosen month. With nothing selected in cmbMes the loop is skipped,
        ' and Tot runs to the saved operating month.
        intPer = 2
        Calcular_DecTot()

        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()

        cnnBDCntCdx5.Close()
        cnnBDCntCdx5.Dispose()

        modMesOpe = StrDup(2 - Len(strMesOpeAnt.Trim), "0") & strMesOpeAnt.Trim
        If davCdx.Count > 0 Then
            grdCdx.Select(0)
            Asigna_Campos()
        End If
        ' Disabling button 8 marks the grid as current; a month change enables it again.
        tbaPrincipal.Buttons(8).Enabled = False
        Beep()
        PBar1.Visible = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>An amount in dollars at a month's rate. A month with no rate (0) gives 0.</summary>
    Private Function Dolares(ByVal decImporte As Decimal, ByVal decTipo As Decimal) As Decimal
        If decTipo = 0 Then Return 0
        Return decImporte / decTipo
    End Function

    ''' <summary>
    ''' Converts every row with aReg1 of 0, 1 or 2 in place, month by month at decTc, then sets Tot
    ''' to the sum of the twelve converted months; for example, an Ene of 500 at rate 20 becomes 25.
    ''' Rows of other types are left as they are. An error in a row, such as a DBNull month, ends
    ''' that row's conversion with no message.
    ''' </summary>
    Private Sub Calcular_Dolares()
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblGrid").Rows(intI)
                Try
                    strReg = dr1.Item("aReg1")
                    Select Case Val(strReg)
                        Case 0, 1, 2
                            dr1.Item("Ene") = Dolares(dr1.Item("Ene"), decTc(1))
                            dr1.Item("Feb") = Dolares(dr1.Item("Feb"), decTc(2))
                            dr1.Item("Mar") = Dolares(dr1.Item("Mar"), decTc(3))
                            dr1.Item("Abr") = Dolares(dr1.Item("Abr"), decTc(4))
                            dr1.Item("May") = Dolares(dr1.Item("May"), decTc(5))
                            dr1.Item("Jun") = Dolares(dr1.Item("Jun"), decTc(6))
                            dr1.Item("Jul") = Dolares(dr1.Item("Jul"), decTc(7))
                            dr1.Item("Ago") = Dolares(dr1.Item("Ago"), decTc(8))
                            dr1.Item("Sep") = Dolares(dr1.Item("Sep"), decTc(9))
                            dr1.Item("Oct") = Dolares(dr1.Item("Oct"), decTc(10))
                            dr1.Item("Nov") = Dolares(dr1.Item("Nov"), decTc(11))
                            dr1.Item("Dic") = Dolares(dr1.Item("Dic"), decTc(12))

                            dr1.Item("Tot") = dr1.Item("Ene") + dr1.Item("Feb") + _
                                              dr1.Item("Mar") + dr1.Item("Abr") + _
                                              dr1.Item("May") + dr1.Item("Jun") + _
                                              dr1.Item("Jul") + dr1.Item("Ago") + _
                                              dr1.Item("Sep") + dr1.Item("Oct") + _
                                              dr1.Item("Nov") + dr1.Item("Dic")
                    End Select
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        Next
    End Sub


    ''' <summary>
    ''' Makes one pass over the grid rows in the mode given by intPer and dispatches on aReg1. Each
    ''' row is written through dr1, and the per-row values go to a month column or to Tot.
    ''' </summary>
    Private Sub Calcular_DecTot()
        For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            Try
                dr1 = dasCdx.Tables("tblGrid").Rows(intI)
                Try
                    ' CStr of DBNull throws, so a null column falls back to these defaults; a null
                    ' aReg1 makes the row an account row.
                    strReg1 = CStr(dr1.Item("aReg1"))
                Catch ex As Exception
                    strReg1 = "0"
                End Try
                Try
                    strCta1 = CStr(dr1.Item("aCta1"))
                Catch ex As Exception
                    strCta1 = "0000"
                End Try
                Try
                    strNum1 = CStr(dr1.Item("aNum1"))
                Catch ex As Exception
                    strNum1 = "00"
                End Try
                Try
                    strFor1 = CStr(dr1.Item("aFor1"))
                Catch ex As Exception
                    strFor1 = "0"
                End Try
                Select Case Val(strReg1)
                    Case 0
                        ' Account 4100 gives -1, so an excess of credits over debits comes out
                        ' positive. Any leading digit other than 4 or 5 leaves intM as the
                        ' previous row set it.
                        Select Case Val(Mid(strCta1, 1, 1))
                            Case 4 : intM = -1
                            Case 5 : intM = 1
                        End Select
                        ' The trimmed code's length becomes intLen, so the query matches every
                        ' account that starts with the code: "41" matches 4100, 4150 and so on.
                        strCtaX = CStr(strCta1.Trim)
                        intLen = Len(strCtaX)
                        Select Case intPer
                            Case 1 : Calcular_SaldosMes()
                            Case 2 : Calcular_SaldosAcum()
                        End Select
                        Select Case intPer
                            Case 1 : AsignaDecTot_Mes()
                            Case 2 : dr1.Item("Tot") = decTot
                        End Select
                    Case 1
                        ' Read again without the fallback, so a null aFor1 here goes to the outer
                        ' Catch and the row is reported and skipped.
                        strFor1 = CStr(dr1.Item("aFor1"))
                        intL = Len(strFor1.Trim)
                        decSum = 0
                        intP = 1
                        strSigS = "+"
                        For intJ = 1 To intL
                            ' Tokens end at a + or - or at the last character. With
                            ' "4101+4102-5101", position 5 takes "4101" with the pending +, and
                            ' position 10 takes "4102" with + and makes - pending. Position 14
                            ' takes "5101" with -, giving t1 + t2 - t3.
                            If Mid(strFor1.Trim, intJ, 1) = "+" Or Mid(strFor1.Trim, intJ, 1) = "-" Or intJ = intL Then
                                strSigA = CStr(strSigS)
                                If intJ = intL Then
                                    strCtaX = Mid(strFor1.Trim, intP, intJ - intP + 1).Trim
                                Else
                                    strCtaX = Mid(strFor1.Trim, intP, intJ - intP).Trim
                                    strSigS = Mid(strFor1.Trim, intJ, 1)
                                End If
                                intLen = Len(strCtaX)
                                intP = intJ + 1
                                ' The first character is compared with 4 and 5; any other prefix
                                ' keeps the previous intM.
                                Select Case Mid(strCtaX, 1, 1)
                                    Case 4 : intM = -1
                                    Case 5 : intM = 1
                                End Select
                                Select Case intPer
                                    Case 1 : Calcular_SaldosMes()
                                    Case 2 : Calcular_SaldosAcum()
                                End Select
                                If strSigA = "-" Then
                                    decSum -= decTot
                                Else
                                    decSum += decTot
                                End If
                                ' decSum is written after every token, so after the last token the
                                ' month column and decSubTot hold the full formula value.
                                Select Case intPer
                                    Case 1 : AsignaDecSum_Mes()
                                    Case 2 : dr1.Item("Tot") = decSum
                                End Select
                                ' aNum1 indexes decSubTot, whose bounds are 0 to 100; a larger
                                ' number throws, and the outer Catch reports it.
                                decSubTot(Val(strNum1)) = decSum
                            End If
                        Next
                    ' aFor1 is fixed-width: two-digit subtotal numbers joined by one sign
                    ' character. "01+02-03" has length 8, so intL = Fix(7/3 + 1) = 3; numbers are
                    ' read at positions 1, 4 and 7 and signs at 3 and 6, giving s1 + s2 - s3. A
                    ' subtotal not yet filled in this pass contributes its value from a previous
                    ' pass, or 0.
                    Case 2
                        strFor1 = CStr(dr1.Item("aFor1"))
                        intL = Fix((Len(strFor1.Trim) - 1) / 3 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            strNumX = Mid(strFor1, 3 * (intJ - 1) + 1, 2)
                            If intJ = 1 Then
                                strSig = "+"
                            Else
                                strSig = Mid(strFor1, 3 * (intJ - 1), 1)
                            End If
                            If strSig = "-" Then
                                decSum -= decSubTot(Val(strNumX))
                            Else
                                decSum += decSubTot(Val(strNumX))
                            End If
                        Next
                        Select Case intPer
                            Case 1 : AsignaDecSum_Mes()
                            Case 2 : dr1.Item("Tot") = decSum
                        End Select
                    ' Clears the row's text columns; the row gets no amounts.
                    Case 3
                        dr1.Item("aReg1") = "3"
                        dr1.Item("aCta1") = ""
                        dr1.Item("aNom1") = ""
                        dr1.Item("aNum1") = ""
                        dr1.Item("aFor1") = ""
                End Select
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Sums debits and credits in vwDiaGrl for accounts that start with strCtaX in month modMesOpe,
    ''' leaving out entries whose aCve starts with PA, and leaves intM * (debits - credits) in
    ''' decTot. It needs cnnBDCntCdx5 open, which Crear_EdoRes provides.
    ''' </summary>
    Private Sub Calcular_SaldosMes()
        Try
            strCdx5 = "SELECT SUM(aDeb) AS aDeb, SUM(aHab) AS aHab FROM " & _
                       "vwDiaGrl WHERE LEFT(aCta, " & CStr(intLen) & ") = " & PreparaStr(strCtaX) & " AND " & _
                       "aMes = " & PreparaStr(modMesOpe) & " AND " & _
                       "LEFT(aCve,2) <> " & PreparaStr("PA")
            ' Clears the old result table that davCdx5 still views. If the query then fails,
            ' davCdx5 is empty and decTot comes out 0.
            dasCdx5.Clear()
            dapCdx5.SelectCommand = New SqlClient.SqlCommand(strCdx5, cnnBDCntCdx5)
            dasCdx5 = New DataSet
            dapCdx5.Fill(dasCdx5, "tblCdx5")
            datCdx5 = dasCdx5.Tables("tblCdx5")
            davCdx5 = New DataView
            davCdx5 = dasCdx5.Tables("tblCdx5").DefaultView
            ' Bound to grdCdx5 so that the row can be read through its CurrentRowIndex below.
            grdCdx5.DataSource = davCdx5
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx5.Dispose()
        End Try

        decDeb = 0 : decHab = 0
        ' SUM over no matching rows still returns one row of NULLs; the conversions then fail and
        ' the Catches give 0. A blank strCtaX becomes NULL through PreparaStr, which matches
        ' nothing, so that result is 0 as well.
        If davCdx5.Count > 0 Then
            grdCdx5.CurrentRowIndex = 0
            Try
                decDeb = davCdx5(grdCdx5.CurrentRowIndex).Item("aDeb")
            Catch ex As Exception
                decDeb = 0
            End Try
            Try
                decHab = davCdx5(grdCdx5.CurrentRowIndex).Item("aHab")
            Catch ex As Exception
                decHab = 0
            End Try
        End If
        ' An account starting with 4, with debits of 100 and credits of 1500, gives -1 * (100 -
        ' 1500) = 1400.
        decTot = intM * (decDeb - decHab)
    End Sub

    ''' <summary>
    ''' Same as Calcular_SaldosMes, but with aMes &lt;= modMesOpe, so it covers month 1 through the
    ''' operating month; the cumulative pass uses it for Tot. The two-digit padding of modMesOpe
    ''' keeps the &lt;= in month order if aMes is compared as text.
    ''' </summary>
    Private Sub Calcular_SaldosAcum()
        Try
            strCdx5 = "SELECT SUM(aDeb) AS aDeb, SUM(aHab) AS aHab FROM " & _
                       "vwDiaGrl WHERE LEFT(aCta, " & CStr(intLen) & ") = " & PreparaStr(strCtaX) & " AND " & _
                       "aMes <= " & PreparaStr(modMesOpe) & " AND " & _
                       "LEFT(aCve,2) <> " & PreparaStr("PA")
            dasCdx5.Clear()
            dapCdx5.SelectCommand = New SqlClient.SqlCommand(strCdx5, cnnBDCntCdx5)
            dasCdx5 = New DataSet
            dapCdx5.Fill(dasCdx5, "tblCdx5")
            datCdx5 = dasCdx5.Tables("tblCdx5")
            davCdx5 = New DataView
            davCdx5 = dasCdx5.Tables("tblCdx5").DefaultView
            grdCdx5.DataSource = davCdx5
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx5.Dispose()
        End Try

        decDeb = 0 : decHab = 0
        If davCdx5.Count > 0 Then
            grdCdx5.CurrentRowIndex = 0
            Try
                decDeb = davCdx5(grdCdx5.CurrentRowIndex).Item("aDeb")
            Catch ex As Exception
                decDeb = 0
            End Try
            Try
                decHab = davCdx5(grdCdx5.CurrentRowIndex).Item("aHab")
            Catch ex As Exception
                decHab = 0
            End Try
        End If
        decTot = intM * (decDeb - decHab)
    End Sub

    ''' <summary>
    ''' Writes decTot into the month column that intMes picks on the current dr1. An intMes outside
    ''' 1 to 12 writes nothing.
    ''' </summary>
    Private Sub AsignaDecTot_Mes()
        Select Case intMes
            Case 1 : dr1.Item("Ene") = decTot
            Case 2 : dr1.Item("Feb") = decTot
            Case 3 : dr1.Item("Mar") = decTot
            Case 4 : dr1.Item("Abr") = decTot
            Case 5 : dr1.Item("May") = decTot
            Case 6 : dr1.Item("Jun") = decTot
            Case 7 : dr1.Item("Jul") = decTot
            Case 8 : dr1.Item("Ago") = decTot
            Case 9 : dr1.Item("Sep") = decTot
            Case 10 : dr1.Item("Oct") = decTot
            Case 11 : dr1.Item("Nov") = decTot
            Case 12 : dr1.Item("Dic") = decTot
        End Select
    End Sub

    ''' <summary>
    ''' Same month mapping as AsignaDecTot_Mes, applied to the decSum of formula and subtotal rows.
    ''' </summary>
    Private Sub AsignaDecSum_Mes()
        Select Case intMes
            Case 1 : dr1.Item("Ene") = decSum
            Case 2 : dr1.Item("Feb") = decSum
            Case 3 : dr1.Item("Mar") = decSum
            Case 4 : dr1.Item("Abr") = decSum
            Case 5 : dr1.Item("May") = decSum
            Case 6 : dr1.Item("Jun") = decSum
            Case 7 : dr1.Item("Jul") = decSum
            Case 8 : dr1.Item("Ago") = decSum
            Case 9 : dr1.Item("Sep") = decSum
            Case 10 : dr1.Item("Oct") = decSum
            Case 11 : dr1.Item("Nov") = decSum
            Case 12 : dr1.Item("Dic") = decSum
        End Select
    End Sub

    Private Sub Busca_Tot()
        '20071003
        Try
            dasTot.Clear()
            dapTot.SelectCommand = New SqlClient.SqlCommand(strTot, cnnBDCntTot)
            dapTot.Fill(dasTot, "tblTot")
            dr2 = dasTot.Tables("tblTot").Rows(0)
            strCta = dr2.Item("aCta")
            strNom = dr2.Item("aNom")
            decTot = dr2.Item("aTot")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapTot.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Makes two sp_ResMes calls for the month in modMesOpe, with the arguments "4"/"-1" and then
    ''' "5"/"1", and puts the results in decRub(1) and decRub(2). A failed call leaves its element
    ''' at the previous decRubro.
    ''' </summary>
    Private Sub Calcular_decResDlls()
        strRub = "EXEC sp_ResMes " & PreparaStr("4") & "," & PreparaStr(modMesOpe) & "," & PreparaStr("-1")
        Calcular_Rubro()
        decRub(1) = decRubro

        strRub = "EXEC sp_ResMes " & PreparaStr("5") & "," & PreparaStr(modMesOpe) & "," & PreparaStr("1")
        Calcular_Rubro()
        decRub(2) = decRubro

        decRes = decRub(1) - decRub(2)
    End Sub

    ''' <summary>
    ''' Reads the CntPrm row keyed by strClave into module-level settings by column ordinal, so the
    ''' column order of CntPrm is part of its contract. Optional columns have their own Try with a
    ''' default. A failure in any other column skips every later assignment and leaves
    ''' bolExisteRegistro False.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows = True Then
                If darCnt.Read() Then
                    Try
                        modMesOpe = darCnt.GetString(1).Trim
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
                        modVecAud = darCnt.GetString(2).Trim
                        ' Folios are zero-padded to six digits, so 42 becomes "000042".
                        modFolDg = StrDup(6 - Len(darCnt.GetInt32(3).ToString), "0") & darCnt.GetInt32(3).ToString
                        modFolMa = StrDup(6 - Len(darCnt.GetInt32(4).ToString), "0") & darCnt.GetInt32(4).ToString
                        Try
                            modDom = darCnt.GetString(6).Trim
                        Catch ex As Exception
                            modDom = ""
                        End Try
                        Try
                            modCol = darCnt.GetString(7).Trim
                        Catch ex As Exception
                            modCol = ""
                        End Try
                        Try
                            modCiu = darCnt.GetString(8).Trim
                        Catch ex As Exception
                            modCiu = ""
                        End Try
                        Try
                            modRfc = darCnt.GetString(9).Trim
                        Catch ex As Exception
                            modRfc = ""
                        End Try
                        Try
                            modCtaRes = darCnt.GetString(10).Trim
                        Catch ex As Exception
                            modCtaRes = ""
                        End Try
                        '20070328
                        modExhPol = darCnt.GetString(25).Trim
                        Try
                            modCtaAju = darCnt.GetString(26).Trim
                        Catch ex As Exception
                            modCtaAju = ""
                        End Try
                        '20071214
                        modPolCheck = darCnt.GetString(27).Trim
                        '20080402
                        modVecCnt = darCnt.GetString(37).Trim
                        ' modStaCnx follows the second character of modVecCnt.
                        If Mid(modVecCnt, 2, 1) = "1" Then
                            modStaCnx = "1"
                        Else
                            modStaCnx = "0"
                        End If
                        '20080416
                        Try
                            strSelCarp = darCnt.GetString(34).Trim
                        Catch ex As Exception
                            strSelCarp = "0"
                        End Try
                        ' A strSelCarp of "0", which is also the value when column 34 is
                        ' unreadable, picks the standard pair of paths; any other value picks the
                        ' alternative pair.
                        If strSelCarp = "0" Then
                            modPathVenta = modPathVentaStd
                            modPathVenta2 = modPathVentaStd2
                        Else
                            modPathVenta = modPathVentaRes
                            modPathVenta2 = modPathVentaRes2
                        End If
                        '20080430,20080626
                        Try
                            modPathUrl = darCnt.GetString(29).Trim
                        Catch ex As Exception
                            modPathUrl = ""
                        End Try
                        modIva = darCnt.GetString(30).Trim
                        modDecIva = darCnt.GetDecimal(31)
                        ' A zero in column 31 is replaced by 1.
                        If modDecIva = 0.0 Then
                            modDecIva = 1.0
                        End If
                        '20080825
                        modVecSup = darCnt.GetString(32).Trim
                        modConVta = darCnt.GetString(33).Trim
                        Try
                            ' Each of columns 42 to 45 that cannot be read falls back to the
                            ' literal value in its Catch.
                            mIva0 = darCnt.GetDecimal(42)
                        Catch ex As Exception
                            mIva0 = 16.0
                        End Try
                        Try
                            mIva1 = darCnt.GetDecimal(43)
                        Catch ex As Exception
                            mIva1 = 11.0
                        End Try
                        Try
                            mIva2 = darCnt.GetDecimal(44)
                        Catch ex As Exception
                            mIva2 = 0.0
                        End Try
                        Try
                            mIva3 = darCnt.GetDecimal(45)
                        Catch ex As Exception
                            mIva3 = 0.0
                        End Try

                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the same CntPrm row for the four aOrd keys used by Crear_Resultados (columns 38 to 41,
    ''' default "000") and the monthly rates (columns 12 to 23). The twelve rates share one Try, so
    ''' if one fails the rates after it keep their previous values; on first load those are 0, which
    ''' Dolares turns into 0.
    ''' </summary>
    Private Sub Leer_Parametros2()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows = True Then
                If darCnt.Read() Then

                    Try
                        modResIng = darCnt.GetString(38).Trim
                    Catch ex As Exception
                        modResIng = "000"
                    End Try
                    Try
                        modResCto = darCnt.GetString(39).Trim
                    Catch ex As Exception
                        modResCto = "000"
                    End Try
                    Try
                        modResGto = darCnt.GetString(40).Trim
                    Catch ex As Exception
                        modResGto = "000"
                    End Try
                    Try
                        modResRes = darCnt.GetString(41).Trim
                    Catch ex As Exception
                        modResRes = "000"
                    End Try
                    Try
                        decTc(1) = darCnt.GetDecimal(12)
                        decTc(2) = darCnt.GetDecimal(13)
                        decTc(3) = darCnt.GetDecimal(14)
                        decTc(4) = darCnt.GetDecimal(15)
                        decTc(5) = darCnt.GetDecimal(16)
                        decTc(6) = darCnt.GetDecimal(17)
                        decTc(7) = darCnt.GetDecimal(18)
                        decTc(8) = darCnt.GetDecimal(19)
                        decTc(9) = darCnt.GetDecimal(20)
                        decTc(10) = darCnt.GetDecimal(21)
                        decTc(11) = darCnt.GetDecimal(22)
                        decTc(12) = darCnt.GetDecimal(23)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds an SQL literal. A blank or whitespace-only value becomes the unquoted word NULL,
    ''' which matches no rows in these queries. Any other value is trimmed, has each single quote
    ''' doubled and is wrapped in quotes, so a'b becomes 'a''b'. A Nothing argument throws at Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

    ''' <summary>
    ''' Callers must set intMax first; each PerformStep then advances the bar by one.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Any month change marks the grid stale by enabling button 8; no calculation runs until the
    ''' toolbar is used.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        tbaPrincipal.Buttons(8).Enabled = True
    End Sub

    ''' <summary>
    ''' Sets modNomMes to the name of the month in modMesOpe; a value outside 1 to 12 leaves
    ''' modNomMes unchanged.
    ''' </summary>
    Private Sub Nombre_Mes()
        Select Case Val(modMesOpe)
            Case 1 : modNomMes = "Enero"
            Case 2 : modNomMes = "Febrero"
            Case 3 : modNomMes = "Marzo"
            Case 4 : modNomMes = "Abril"
            Case 5 : modNomMes = "Mayo"
            Case 6 : modNomMes = "Junio"
            Case 7 : modNomMes = "Julio"
            Case 8 : modNomMes = "Agosto"
            Case 9 : modNomMes = "Septiembre"
            Case 10 : modNomMes = "Octubre"
            Case 11 : modNomMes = "Noviembre"
            Case 12 : modNomMes = "Diciembre"
        End Select
    End Sub

    ''' <summary>
    ''' Sets modDia to the last day of the month in modMesOpe. February gets 29 when (modAno - 1900)
    ''' Mod 4 is 0 and 28 otherwise. A month outside 1 to 12 leaves modDia unchanged.
    ''' </summary>
    Private Sub Calcular_UltDia()
        Select Case Val(modMesOpe)
            Case 1, 3, 5, 7, 8, 10, 12 : modDia = 31
            Case 4, 6, 9, 11 : modDia = 30
            Case 2
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select
    End Sub

#End Region

End Class
