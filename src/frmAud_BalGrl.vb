Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
''' <summary>
''' Windows form that shows a balance sheet for the operating month. It reads the accounting
''' parameters, fills three grids (assets, liabilities, capital) from a stored procedure, and
''' derives the period result as assets minus liabilities and capital. From the toolbar it fills a
''' stored layout row by row for printing, or builds a four-row totals summary. Nearly all working
''' state is held in form-level fields shared by the methods, so calls must run in order: for
''' example, Busca_Tot writes decTot and strNom, and its callers read them right after it returns.
''' </summary>
Public Class frmAud_BalGrl

	''' <summary>
	''' Default constructor; InitializeComponent must run before any handler touches the grids,
	''' labels or combo.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmCtaRes As New frmAud_ManCtaRes
    ''' <summary>
    ''' Each connection is given modstrcnnBDCnt again just before it is opened and is disposed at
    ''' the end of the same method. A year change made through cmbAno therefore takes effect on the
    ''' next use.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCntSum As New SqlConnection
    Dim cnnBDCntRub As New SqlConnection
    Dim cnnBDCntCdxBG As New SqlConnection
    Dim cnnBDCntAct As New SqlConnection
    Dim cnnBDCntPas As New SqlConnection
    Dim cnnBDCntCap As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntCdxTot As New SqlConnection
    ''' <summary>
    ''' Unlike the other connections, this one is opened by Crear_BalGrl and stays open while
    ''' Leer_Efi calls Busca_Tot once per account, so those lookups share one connection.
    ''' </summary>
    Dim cnnBDCntTot As New SqlConnection
    Dim dapCnt As New SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String
    Dim dapPrm As New SqlDataAdapter
    Dim dasPrm As New DataSet
    Dim darPrm As SqlDataReader
    Dim cmdPrm As New SqlCommand
    Dim strPrm As String
    Dim cmdNomCta As New SqlCommand
    Dim strNomCta As String
    ''' <summary>
    ''' Receives the scalar from sp_NomSub for the result account; Load and the year change only go
    ''' on when it is not Nothing.
    ''' </summary>
    Dim strCtaM123 As String
    Dim bolExisteCta As Boolean
    Dim cmdRub As New SqlCommand
    Dim darRub As SqlDataReader
    Dim dasRub As New DataSet
    Dim davRub As New DataView
    Dim datRub As New DataTable
    Dim strRub As String
    Dim dapCdxBG As New SqlDataAdapter
    Dim cmdCdxBG As New SqlCommand
    Dim darCdxBG As SqlDataReader
    Dim dasCdxBG As New DataSet
    Dim davCdxBG As New DataView
    Dim datCdxBG As New DataTable
    Dim strCdxBG As String
    Dim dapAct As New SqlDataAdapter
    Dim dasAct As New DataSet
    Dim cmdAct As New SqlCommand
    Dim strAct As String
    Dim davAct As New DataView
    Dim datAct As New DataTable
    Dim dapPas As New SqlDataAdapter
    Dim dasPas As New DataSet
    Dim cmdPas As New SqlCommand
    Dim strPas As String
    Dim davPas As New DataView
    Dim datPas As New DataTable
    Dim dapCap As New SqlDataAdapter
    Dim dasCap As New DataSet
    Dim cmdCap As New SqlCommand
    Dim strCap As String
    Dim davCap As New DataView
    Dim datCap As New DataTable
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim dapCdxTot As New SqlDataAdapter
    Dim dasCdxTot As New DataSet
    Dim davCdxTot As New DataView
    Dim strCdxTot As String
    Dim dapTot As New SqlDataAdapter
    Dim dasTot As New DataSet
    Dim cmdTot As New SqlCommand
    Dim strTot As String
    Dim davTot As New DataView
    Dim datTot As New DataTable

    Dim strSum As String
    Dim cmdSum As New SqlCommand
    Dim frmImpCatalogo As New frmAud_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilMes As String
    Dim strFilOrd As String
    ''' <summary>
    ''' Shared scratch total: each Calcula_total method and each Busca_Tot call overwrites it, so
    ''' callers must read it right after the call that set it.
    ''' </summary>
    Dim decTot As Decimal
    Dim decAct As Decimal
    Dim decPas As Decimal
    Dim decCap As Decimal
    ''' <summary>
    ''' Period result, assets minus liabilities and capital, kept as a separate figure from decCap.
    ''' </summary>
    Dim decRes As Decimal
    Dim intReg As Integer
    Dim intI As Integer
    Dim intJ As Integer
    Dim intM As Integer
    Dim intL As Integer
    Dim intMaxL As Integer
    Dim intMax As Integer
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
    Dim strSig As String
    Dim decTot1 As Decimal
    Dim decTot2 As Decimal
    Dim decSum As Decimal
    Dim intSubTot As Integer = 0
    ''' <summary>
    ''' Indexes 0 to 100, addressed by the two-digit aNum of formula rows; subtotal rows in the
    ''' layout add these slots, so a formula row must come earlier in aOrd order than any subtotal
    ''' that uses it.
    ''' </summary>
    Dim decSubTot(100) As Decimal
    Dim decRub(3) As Decimal
    Dim decRubro As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decResAct As Decimal
    Dim decDeb As Decimal
    Dim decHab As Decimal
    ''' <summary>
    ''' Year, database name and connection string captured on load; Closed and a failed year switch
    ''' put these values back into the module globals.
    ''' </summary>
    Dim strAnoAnt As String
    Dim strCnnBDCntAnt As String
    Dim strBDCntAnt As String
    Dim intAno As Integer

    ''' <summary>
    ''' True while Load fills and positions the year combo, so the SelectedIndexChanged fired by
    ''' that positioning does no work.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' Key of the CntPrm row read by Leer_Parametros.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim bolExisteRegistro As Boolean

    Private Sub frmAud_BalGrl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        'Logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        bLoad = True
        'Exhibe año de operacion
        Carga_anos()
        ' Carga_anos adds years starting at 2000, so a year's index is year minus 2000; for
        ' example modAno 2023 selects index 23. bLoad is still True here, so the change handler
        ' returns at once.
        cmbAno.SelectedIndex = Val(modAno - 2000)

        'Puesta en ceros a los subtotales parámetros
        intI = 1
        ' Clears subtotal slots 1 to 100 so a new print starts from zero instead of sums left over
        ' from an earlier period.
        Do While intI <= 100
            decSubTot(intI) = 0.0
            intI = intI + 1
        Loop

        ' From here on, choosing a year in cmbAno switches the database.
        bLoad = False
        strAnoAnt = modAno
        strBDCntAnt = modstrBDCnt
        strCnnBDCntAnt = modstrcnnBDCnt
        ' Must run first: it sets modMesOpe and modCtaRes, which Nombre_Mes, Calcular_UltDia,
        ' Leer_NomCta and the grid queries all depend on.
        Leer_Parametros()               'Lee los parámetros de la CB
        Nombre_Mes()
        Calcular_UltDia()
        strNomCta = "EXEC sp_NomSub @Cta"
        Leer_NomCta()                   'Checar cuenta de la cta de resultados
        ' VB string comparison with Nothing also matches an empty string, so both no row and a
        ' blank name lead to the error branch. That branch opens frmCtaRes and then closes this
        ' form.
        If strCtaM123 <> Nothing Then
            Exhibe_Activo()
            Exhibe_Pasivo()
            Exhibe_Capital()

            ' Example: assets 1,000, liabilities 600, capital 300 give a result of 100. Adding it
            ' to capital gives 400, so liabilities plus capital equal assets. This is why
            ' lblPasCap shows decAct.
            decRes = decAct - (decPas + decCap) 'Calcula resultado (Utilidad o Pérdida)
            lblRes.Text = Format(decRes, "#,##0.00").ToString()

            decCap = decCap + decRes ' Resultado en Capital
            lblCap.Text = Format(decCap, "#,##0.00").ToString()

            lblPasCap.Text = Format(decAct, "#,##0.00").ToString()

            lblActTot.Text = Format(decAct, "#,##0.00").ToString()
            dtpFecImp.Text = System.DateTime.Today.ToShortDateString()
            modStrSort = ""
            lblNomMes.Text = modNomMes
            grdAct.Focus()
        Else
            MessageBox.Show("No existe la cuenta de resultados. ", "Consulta no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            frmCtaRes.ShowDialog()
            Me.Close()
        End If
        Cursor.Current = Cursors.Default

        ErrorProv.SetError(cmbAno, "")
        lblAno.Text = modAno
        lblNomMes.Text = modNomMes
        ' Left-pads the month to two characters, so "3" becomes "03"; an already two-character
        ' value gets zero padding characters.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim()), "0") & modMesOpe.Trim()

    End Sub
    ''' <summary>
    ''' Button 2 prints the filled balance layout and button 4 prints the four-row totals summary;
    ''' other buttons only toggle the wait cursor.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Cursor.Current = Cursors.WaitCursor
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Activity fields are set just before each Registra_seguridad call: once before
                ' the report is built and again after the print dialog closes.
                strTipo = "R"
                strActividad = "Reporte: Catálogo de cuentas contables"
                Registra_seguridad()
                Try
                    modRep = 24
                    modFecImp = dtpFecImp.Value.ToShortDateString()
                    ' modFecSta is " " when the chosen print date is today and "f" otherwise. The
                    ' dates are compared as short-date strings.
                    If dtpFecImp.Value.ToShortDateString() = System.DateTime.Today.Date.ToShortDateString() Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    Cursor.Current = Cursors.WaitCursor
                    ' Crear_BalGrl reloads the layout into dasCdxBG itself and fills it, so
                    ' davCdxBG passed to the print form is the filled copy.
                    Exhibe_Grid()
                    Leer_FormatoBalGrl()    'Lee el formato estándar de Balance
                    Crear_BalGrl()          'Genera el Balance General
                    Cursor.Current = Cursors.Default
                    modDataView = davCdxBG
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Balance General. "
                    Registra_seguridad()
                Catch err As Exception
                    MessageBox.Show(err.Message.ToString())
                End Try

            Case 4
                modRep = 23
                ' Runs before the Try, so any exception it lets through is not handled by this
                ' case's Catch.
                Crear_Balance()
                Try
                    modFecImp = dtpFecImp.Value.ToShortDateString()
                    modFecSta = " "
                    If dtpFecImp.Value.ToShortDateString() = System.DateTime.Today.Date.ToShortDateString() Then
                        modFecSta = " "
                    Else
                        modFecSta = "f"
                    End If
                    modDataView = davCdxTot
                    frmImpCatalogo.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de Pastel. Balance General. "
                    Registra_seguridad()
                Catch err As Exception
                    MessageBox.Show(err.Message.ToString())
                End Try


        End Select
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub frmAud_BalGrl_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Restores the year, database and connection active when the form opened, so a year chosen
        ' here does not carry over to other forms.
        modAno = strAnoAnt
        modstrBDCnt = strBDCntAnt
        modstrcnnBDCnt = strCnnBDCntAnt
        Me.Close()
    End Sub

    Private Sub grdAct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAct.DoubleClick, grdAct.Click
        ' CurrentRowIndex is -1 when the grid has no current row; otherwise the whole current row
        ' is highlighted.
        If grdAct.CurrentRowIndex <> -1 Then
            grdAct.Select(grdAct.CurrentRowIndex)
        End If
    End Sub
    Private Sub grdPas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPas.DoubleClick, grdPas.Click
        If grdPas.CurrentRowIndex <> -1 Then
            grdPas.Select(grdPas.CurrentRowIndex)
        End If
    End Sub
    Private Sub grdCap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCap.DoubleClick, grdCap.Click
        If grdCap.CurrentRowIndex <> -1 Then
            grdCap.Select(grdCap.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Loads the asset group through sp_BalGrlRub. Group "1" and sign "1" are embedded as quoted
    ''' literals by PreparaStr, and only the month goes as a parameter; liabilities and capital pass
    ''' their group with sign "-1".
    ''' </summary>
    Private Sub Exhibe_Activo()
        Try
            grdAct.DataSource = Nothing        'Mono: la rejilla no se recupera si su tabla se vuelve a llenar estando ligada
            ' Fill appends to an existing table, so old rows are cleared first to keep a year
            ' change from mixing periods.
            dasAct.Clear()
            cnnBDCntAct.ConnectionString = modstrcnnBDCnt
            cnnBDCntAct.Open()
            strAct = "EXEC sp_BalGrlRub " & PreparaStr("1") & ", @Mes, " & PreparaStr("1")
            dapAct.SelectCommand = New SqlCommand(strAct, cnnBDCntAct)
            dapAct.SelectCommand.Parameters.AddWithValue("@Mes", ParametroStr(modMesOpe))
            dapAct.Fill(dasAct, "tblAct")
            davAct = New DataView
            davAct = dasAct.Tables("tblAct").DefaultView
            grdAct.DataSource = davAct
        Catch err As Exception
            MessageBox.Show(err.Message.ToString())
        Finally
            dapAct.Dispose()
            cnnBDCntAct.Close()
            cnnBDCntAct.Dispose()
        End Try
        ' Runs even after a failed load; the view then has no rows and the total becomes 0.
        Calcula_totalAct()
    End Sub
    ''' <summary>
    ''' Sums aTot over every row by stepping the grid's current row and reading the view at the same
    ''' index. For example, rows of 500, 300 and 200 give decAct 1,000.
    ''' </summary>
    Private Sub Calcula_totalAct()
        decTot = 0
        ' Count goes through a string and back to Integer under Option Strict Off.
        intReg = davAct.Count.ToString
        For intI = 1 To intReg
            grdAct.CurrentRowIndex = intI - 1
            grdAct.UnSelect(grdAct.CurrentRowIndex)
            decTot = decTot + CDec(davAct.Item(grdAct.CurrentRowIndex)("aTot"))
        Next
        decAct = decTot
        lblAct.Text = Format(decTot, "#,##0.00").ToString
        ' After the loop the current row is the last one; it is moved back to the first and
        ' highlighted. With no rows it stays -1 and nothing is selected.
        If grdAct.CurrentRowIndex <> -1 Then
            grdAct.CurrentRowIndex = 0
            grdAct.Select(grdAct.CurrentRowIndex)
        End If
    End Sub
    Private Sub Exhibe_Pasivo()
        Try
            grdPas.DataSource = Nothing        'Mono: la rejilla no se recupera si su tabla se vuelve a llenar estando ligada
            dasPas.Clear()
            cnnBDCntPas.ConnectionString = modstrcnnBDCnt
            cnnBDCntPas.Open()
            ' Same procedure as assets, with group "2" and sign "-1".
            strPas = "EXEC sp_BalGrlRub " & PreparaStr("2") & ", @Mes, " & PreparaStr("-1")
            dapPas.SelectCommand = New SqlCommand(strPas, cnnBDCntPas)
            dapPas.SelectCommand.Parameters.AddWithValue("@Mes", ParametroStr(modMesOpe))
            dapPas.Fill(dasPas, "tblPas")
            davPas = New DataView
            davPas = dasPas.Tables("tblPas").DefaultView
            grdPas.DataSource = davPas
        Catch err As Exception
            MessageBox.Show(err.Message.ToString())
        Finally
            dapPas.Dispose()
            cnnBDCntPas.Close()
            cnnBDCntPas.Dispose()
        End Try
        ' Sets decPas, which Load and Calcular_decRes subtract from decAct.
        Calcula_totalPas()
    End Sub
    Private Sub Calcula_totalPas()
        decTot = 0
        intReg = davPas.Count.ToString
        For intI = 1 To intReg
            grdPas.CurrentRowIndex = intI - 1
            grdPas.UnSelect(grdPas.CurrentRowIndex)
            decTot = decTot + CDec(davPas.Item(grdPas.CurrentRowIndex)("aTot"))
        Next
        decPas = decTot
        lblPas.Text = Format(decPas, "#,##0.00").ToString
        If grdPas.CurrentRowIndex <> -1 Then
            grdPas.CurrentRowIndex = 0
            grdPas.Select(grdPas.CurrentRowIndex)
        End If
    End Sub
    Private Sub Exhibe_Capital()
        Try
            grdCap.DataSource = Nothing        'Mono: la rejilla no se recupera si su tabla se vuelve a llenar estando ligada
            dasCap.Clear()
            cnnBDCntCap.ConnectionString = modstrcnnBDCnt
            cnnBDCntCap.Open()
            ' Group "3" with sign "-1"; its total is decCap before the period result is added.
            strCap = "EXEC sp_BalGrlRub " & PreparaStr("3") & ", @Mes, " & PreparaStr("-1")

            dapCap.SelectCommand = New SqlCommand(strCap, cnnBDCntCap)
            dapCap.SelectCommand.Parameters.AddWithValue("@Mes", ParametroStr(modMesOpe))
            dapCap.Fill(dasCap, "tblCap")
            davCap = New DataView
            davCap = dasCap.Tables("tblCap").DefaultView
            grdCap.DataSource = davCap
        Catch err As Exception
            MessageBox.Show(err.Message.ToString())
        Finally
            dapCap.Dispose()
            cnnBDCntCap.Close()
            cnnBDCntCap.Dispose()
        End Try
        Calcula_totalCap()
    End Sub
    ''' <summary>
    ''' Does not write lblCap; callers first add decRes to decCap and then set the label themselves.
    ''' </summary>
    Private Sub Calcula_totalCap()
        decTot = 0
        intReg = davCap.Count.ToString
        For intI = 1 To intReg
            grdCap.CurrentRowIndex = intI - 1
            grdCap.UnSelect(grdCap.CurrentRowIndex)
            decTot = decTot + CDec(davCap.Item(grdCap.CurrentRowIndex)("aTot"))
        Next
        decCap = decTot
        If grdCap.CurrentRowIndex <> -1 Then
            grdCap.CurrentRowIndex = 0
            grdCap.Select(grdCap.CurrentRowIndex)
        End If
    End Sub
    Private Sub Leer_NomCta()
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            cmdNomCta.Parameters.AddWithValue("@Cta", ParametroStr(modCtaRes.Trim()))
            strCtaM123 = cmdNomCta.ExecuteScalar
        Catch err As Exception
            MessageBox.Show(err.Message.ToString())
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the layout in dasCdxBG. Each row has a left side (fields ending in 1) and a right side
    ''' (ending in 2), and the type field aReg selects account (0), formula (1), subtotal (2) or
    ''' title (3). Totals come from Busca_Tot, decRes and the decSubTot slots.
    ''' </summary>
    Private Sub Leer_Efi()
        intMax = davCdxBG.Count
        ' intMax is the row count, so the bar advances one step per layout row.
        Parametros_ProgressBar()
        For intI = 0 To davCdxBG.Count - 1
            PBar1.PerformStep()
            Try
                dr1 = dasCdxBG.Tables("tblGrid").Rows(intI)
                Try
                    ' Reading a NULL field into a String throws, so each missing field falls back
                    ' to a neutral default.
                    strReg1 = dr1("aReg1")
                Catch
                    strReg1 = "0"
                End Try
                Try
                    strCta1 = dr1("aCta1")
                Catch
                    strCta1 = "0000"
                End Try
                Try
                    strNum1 = dr1("aNum1")
                Catch
                    strNum1 = "00"
                End Try
                Try
                    strFor1 = dr1("aFor1")
                Catch
                    strFor1 = "0"
                End Try

                Try
                    strReg2 = dr1("aReg2")
                Catch
                    strReg2 = "0"
                End Try
                Try
                    strCta2 = dr1("aCta2")
                Catch
                    strCta2 = "0000"
                End Try
                Try
                    strNum2 = dr1("aNum2")
                Catch
                    strNum2 = "00"
                End Try
                Try
                    strFor2 = dr1("aFor2")
                Catch
                    strFor2 = "0"
                End Try

                ' A missing type defaults to "0" (account), but the default account "0000" starts
                ' with 0, which matches no inner case, so the side is left unchanged.
                Select Case Val(strReg1)
                    Case (0)                                        'Cuenta
                        Select Case Val(Mid(strCta1, 1, 1))
                            Case (1)                                        'Activo
                                ' Accounts starting with 1 are read with sign +1; those starting
                                ' with 2 or 3 are read with -1. intM is passed to Busca_Tot as
                                ' @Sig.
                                intM = 1
                                strCtaX = strCta1
                                Busca_Tot()
                                dr1("aTot1") = decTot
                                dr1("aNom1") = strNom
                            Case 2, 3                                     'Pasivo
                                intM = -1
                                strCtaX = strCta1
                                Busca_Tot()
                                ' When the account equals the first four characters of modCtaRes,
                                ' the left side shows decRes from the grids instead of the stored
                                ' total.
                                If strCtaX = Mid(modCtaRes, 1, 4) Then
                                    dr1("aTot1") = decRes
                                Else
                                    dr1("aTot1") = decTot
                                End If
                                dr1("aNom1") = strNom
                        End Select
                    Case (1)                                        'Formula
                        strFor1 = dr1("aFor1")
                        ' The formula is 4-character accounts joined by single sign characters.
                        ' For "1101+1102-1103" (length 14), the count is Fix((14-4)/5+1) = 3
                        ' terms.
                        intL = Fix((Len(strFor1.Trim()) - 4) / 5 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            ' Term j starts at 5(j-1)+1: positions 1, 6 and 11. Its sign sits just
                            ' before it, at positions 5 and 10; the first term is always added.
                            strCtaX = Mid(strFor1, 5 * (intJ - 1) + 1, 4)
                            If intJ = 1 Then strSig = "+" Else strSig = Mid(strFor1, 5 * (intJ - 1), 1)
                            ' The string's first character is compared with numbers under Option
                            ' Strict Off. A term starting with any other digit keeps the intM left
                            ' by the previous lookup.
                            Select Case Mid(strCtaX, 1, 1)
                                Case (1)
                                    intM = 1
                                Case 2, 3
                                    intM = -1
                            End Select
                            Busca_Tot()
                            If strSig = "-" Then
                                decSum = decSum - decTot
                            Else
                                decSum = decSum + decTot
                            End If
                        Next
                        ' Only the last term is tested: if it is a capital account (starts with
                        ' 3), decRes is added, so the line includes the period result.
                        If Mid(strCtaX, 1, 1) = "3" Then
                            dr1("aTot1") = decSum + decRes
                            ' Stores the line's value under its two-digit aNum so later subtotal
                            ' rows can refer to it; "00" maps to slot 0.
                            decSubTot(Val(strNum1)) = decSum + decRes
                        Else
                            dr1("aTot1") = decSum
                            decSubTot(Val(strNum1)) = decSum
                        End If
                    Case (2)                                        'Subtotal
                        strFor1 = dr1("aFor1")
                        ' The subtotal formula is 2-digit slot numbers joined by signs. For
                        ' "01+02-03" (length 8), Fix((8-1)/3+1) = 3 terms at positions 1, 4 and 7,
                        ' with signs at 3 and 6.
                        intL = Fix((Len(strFor1.Trim()) - 1) / 3 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            strNumX = Mid(strFor1, 3 * (intJ - 1) + 1, 2)
                            If intJ = 1 Then strSig = "+" Else strSig = Mid(strFor1, 3 * (intJ - 1), 1)
                            If strSig = "-" Then
                                decSum = decSum - decSubTot(Val(strNumX))
                            Else
                                decSum = decSum + decSubTot(Val(strNumX))
                            End If
                        Next
                        dr1("aTot1") = decSum
                    Case (3)                                        'Titulo
                        ' Title rows keep only their text; the other left-side fields are blanked
                        ' for printing.
                        dr1("aReg1") = "3"
                        dr1("aCta1") = ""
                        dr1("aNom1") = ""
                        dr1("aNum1") = ""
                        dr1("aFor1") = ""
                End Select
                Select Case Val(strReg2)
                    Case (0)                                        'Cuenta
                        Select Case Val(Mid(strCta2, 1, 1))
                            Case (1)                                        'Activo
                                intM = 1
                                strCtaX = strCta2
                                Busca_Tot()
                                dr1("aTot2") = decTot
                                dr1("aNom2") = strNom
                            Case 2, 3                                     'Pasivo
                                intM = -1
                                strCtaX = strCta2
                                Busca_Tot()
                                ' For the result account on the right side, the total is decRes
                                ' plus the net movement that Calcular_DecResAct reads from CntCdx.
                                If strCtaX = Mid(modCtaRes, 1, 4) Then
                                    Calcular_DecResAct()                'Resultado Actualizado

                                    dr1("aTot2") = decRes + decResAct
                                Else
                                    dr1("aTot2") = decTot
                                End If
                                dr1("aNom2") = strNom
                        End Select
                    Case (1)                                        'Formula
                        strFor2 = dr1("aFor2")
                        ' Same parsing as the left-side formula, applied to aFor2.
                        intL = Fix((Len(strFor2.Trim()) - 4) / 5 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            strCtaX = Mid(strFor2, 5 * (intJ - 1) + 1, 4)
                            If intJ = 1 Then strSig = "+" Else strSig = Mid(strFor2, 5 * (intJ - 1), 1)
                            Select Case Mid(strCtaX, 1, 1)
                                Case (1)
                                    intM = 1
                                Case 2, 3
                                    intM = -1
                            End Select
                            Busca_Tot()
                            If strSig = "-" Then
                                decSum = decSum - decTot
                            Else
                                decSum = decSum + decTot
                            End If
                        Next
                        ' Same rule as on the left: a formula ending in a capital account includes
                        ' decRes, in both the cell and its subtotal slot.
                        If Mid(strCtaX, 1, 1) = "3" Then
                            dr1("aTot2") = decSum + decRes
                            decSubTot(Val(strNum2)) = decSum + decRes
                        Else
                            dr1("aTot2") = decSum
                            decSubTot(Val(strNum2)) = decSum
                        End If
                    Case (2)                                        'SubTotal
                        strFor2 = dr1("aFor2")
                        ' Same two-digit slot parsing as the left side; slots filled by either
                        ' side can be combined.
                        intL = Fix((Len(strFor2.Trim()) - 1) / 3 + 1)
                        decSum = 0
                        For intJ = 1 To intL
                            strNumX = Mid(strFor2, 3 * (intJ - 1) + 1, 2)
                            If intJ = 1 Then strSig = "+" Else strSig = Mid(strFor2, 3 * (intJ - 1), 1)
                            If strSig = "-" Then
                                decSum = decSum - decSubTot(Val(strNumX))
                            Else
                                decSum = decSum + decSubTot(Val(strNumX))
                            End If
                        Next
                        dr1("aTot2") = decSum
                    Case (3)                                        'Titulo
                        dr1("aReg2") = "3"
                        dr1("aCta2") = ""
                        dr1("aNom2") = ""
                        dr1("aNum2") = ""
                        dr1("aFor2") = ""
                End Select
            Catch err As Exception
                MessageBox.Show(err.Message.ToString())
            End Try
        Next
        PBar1.Visible = False
    End Sub
    ''' <summary>
    ''' Reads total debits and total credits of modCtaRes from CntCdx in two scalar queries.
    ''' decResAct is credits minus debits; for example, 500 credits and 200 debits give 300.
    ''' </summary>
    Private Sub Calcular_DecResAct()
        strSum = "SELECT CntCdx_Deb FROM CntCdx WHERE  CntCdx_Cta = @Cta"
        Calcular_DecSum()
        decDeb = decSum

        strSum = "SELECT CntCdx_Hab FROM CntCdx WHERE  CntCdx_Cta = @Cta"
        Calcular_DecSum()
        decHab = decSum

        decResAct = decHab - decDeb
    End Sub
    Private Sub Calcular_DecSum()
        cnnBDCntSum.ConnectionString = modstrcnnBDCnt
        ' Open is outside the Try, so a connection failure goes back to the caller, which in
        ' Leer_Efi is the per-row Catch.
        cnnBDCntSum.Open()
        cmdSum = New SqlCommand(strSum, cnnBDCntSum)
        cmdSum.Parameters.AddWithValue("@Cta", ParametroStr(modCtaRes))
        Try
            decSum = cmdSum.ExecuteScalar
        Catch
            decSum = 0.0
        End Try
        cnnBDCntSum.Close()
        cnnBDCntSum.Dispose()
    End Sub
    ''' <summary>
    ''' Looks up one account's name and signed monthly total through sp_BalGrlRubCta on cnnBDCntTot,
    ''' which must already have its connection string from Crear_BalGrl. The table is cleared first
    ''' so Rows(0) belongs to this account.
    ''' </summary>
    Private Sub Busca_Tot()
        Try
            dasTot.Clear()
            strTot = "EXEC sp_BalGrlRubCta @Cta, @Mes, @Sig"
            dapTot.SelectCommand = New SqlCommand(strTot, cnnBDCntTot)
            dapTot.SelectCommand.Parameters.AddWithValue("@Cta", ParametroStr(strCtaX))
            dapTot.SelectCommand.Parameters.AddWithValue("@Mes", ParametroStr(modMesOpe))
            dapTot.SelectCommand.Parameters.AddWithValue("@Sig", ParametroStr(CStr(intM)))
            dapTot.Fill(dasTot, "tblTot")
            ' Reset before reading, so an account with no row gives an empty name and a zero
            ' total.
            strNom = ""
            decTot = 0
            If dasTot.Tables("tblTot").Rows.Count > 0 Then
                dr2 = dasTot.Tables("tblTot").Rows(0)
                strCta = dr2("aCta")
                strNom = dr2("aNom")
                decTot = dr2("aTot")
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString())
        Finally
            dapTot.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the vwGsf rows, recomputes the totals, then overwrites aTot by position: row 0 assets,
    ''' 1 liabilities, 2 capital, 3 result. Any other rows keep their database values.
    ''' </summary>
    Private Sub Crear_Balance()
        'Obtiene totales
        '===============
        Try
            dasCdxTot.Clear()
            cnnBDCntCdxTot.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxTot.Open()

            strCdxTot = "SELECT * FROM vwGsf"
            dapCdxTot.SelectCommand = New SqlCommand(strCdxTot, cnnBDCntCdxTot)
            dapCdxTot.Fill(dasCdxTot, "tblTotGre")
            davCdxTot = New DataView
            davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
        Catch err As Exception
            MessageBox.Show(err.Message.ToString())
        Finally
            dapCdxTot.Dispose()
            cnnBDCntCdxTot.Close()
            cnnBDCntCdxTot.Dispose()
        End Try

        ' Calcular_decRes reloads capital without adding the result, so here capital and result
        ' are separate rows. For example, 600 + 300 + 100 equals assets of 1,000.
        Calcular_decRes()
        For intI = 0 To davCdxTot.Count - 1
            Try
                dr1 = dasCdxTot.Tables("tblTotGre").Rows(intI)  'Asigna a un objeto la correspondiente fila
                Select Case intI
                    Case (0)
                        dr1("aTot") = decAct
                    Case (1)
                        dr1("aTot") = decPas
                    Case (2)
                        dr1("aTot") = decCap
                    Case (3)
                        dr1("aTot") = decRes
                End Select
            Catch err As Exception
                MessageBox.Show(err.Message.ToString())
            End Try
        Next
        davCdxTot = New DataView
        davCdxTot = dasCdxTot.Tables("tblTotGre").DefaultView
    End Sub

    ''' <summary>
    ''' Reloads the three grids with a three-step progress bar and recomputes decRes. It does not
    ''' add decRes to decCap, unlike Load.
    ''' </summary>
    Private Sub Calcular_decRes()
        intMax = 3
        Parametros_ProgressBar()
        PBar1.PerformStep()
        Exhibe_Activo()
        PBar1.PerformStep()
        Exhibe_Pasivo()
        PBar1.PerformStep()
        Exhibe_Capital()
        PBar1.Visible = False
        decRes = decAct - (decPas + decCap)
    End Sub

    ''' <summary>
    ''' Runs the text in strRub on its own connection and stores the scalar in decRubro; a failure,
    ''' including a NULL that cannot convert, shows a message.
    ''' </summary>
    Private Sub Calcular_Rubro()

        Try
            cnnBDCntRub.ConnectionString = modstrcnnBDCnt
            cnnBDCntRub.Open()
            cmdRub = New SqlCommand(strRub, cnnBDCntRub)
            decRubro = cmdRub.ExecuteScalar
        Catch err As Exception
            MessageBox.Show(err.Message.ToString())
        Finally
            cmdRub.Dispose()
            cnnBDCntRub.Close()
            cnnBDCntRub.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds a SQL literal: blank becomes NULL; otherwise quotes are doubled and the value is
    ''' trimmed and wrapped. For example, " 1 " gives '1' and O'Hara gives 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim() & "'"
    End Function
    ''' <summary>
    ''' Parameter value for AddWithValue: blank gives DBNull so SQL receives NULL, otherwise the
    ''' trimmed string. Callers must pass a non-Nothing string because Trim is called on it.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor.Trim() = "" Then
            ParametroStr = DBNull.Value
            Exit Function
        End If
        ParametroStr = strValor.Trim()
    End Function
    ''' <summary>
    ''' Loads vwEfi in database order into dasCdx/davCdx on cnnBDCnt.
    ''' </summary>
    Private Sub Exhibe_Grid()
        Try
            dasCdx.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx = "SELECT * FROM vwEfi"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCnt)
            dapCdx.Fill(dasCdx, "tblGrid")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblGrid").DefaultView
        Catch err As Exception
            MessageBox.Show(err.Message.ToString())
        Finally
            dapCdx.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the layout from vwEfi ordered by aOrd into dasCdxBG; this order matters because
    ''' subtotal rows read slots filled by earlier formula rows.
    ''' </summary>
    Private Sub Leer_FormatoBalGrl()
        'Leer formato BG Standard
        '========================
        Try
            dasCdxBG.Clear()
            cnnBDCntCdxBG.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxBG.Open()
            strCdxBG = "SELECT * FROM vwEfi ORDER BY aOrd"
            dapCdxBG.SelectCommand = New SqlCommand(strCdxBG, cnnBDCntCdxBG)
            dapCdxBG.Fill(dasCdxBG, "tblGrid")
            davCdxBG = New DataView
            davCdxBG = dasCdxBG.Tables("tblGrid").DefaultView
        Catch err As Exception
            MessageBox.Show(err.Message.ToString())
        Finally
            dapCdxBG.Dispose()
            cnnBDCntCdxBG.Close()
            cnnBDCntCdxBG.Dispose()
        End Try
    End Sub
    Private Sub Crear_BalGrl()
        'Leer formato BG Standard y llenarlo
        '===================================
        Try
            ' Repeats the layout load so the table about to be filled starts from stored values.
            dasCdxBG.Clear()
            cnnBDCntCdxBG.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdxBG.Open()
            strCdxBG = "SELECT * FROM vwEfi ORDER BY aOrd"
            dapCdxBG.SelectCommand = New SqlCommand(strCdxBG, cnnBDCntCdxBG)
            dapCdxBG.Fill(dasCdxBG, "tblGrid")
            davCdxBG = New DataView
            davCdxBG = dasCdxBG.Tables("tblGrid").DefaultView
        Catch err As Exception
            MessageBox.Show(err.Message.ToString())
        Finally
            dapCdxBG.Dispose()
            cnnBDCntCdxBG.Close()
            cnnBDCntCdxBG.Dispose()
        End Try

        ' Opened outside any Try, so a failure here reaches the toolbar handler's Catch; it stays
        ' open through Leer_Efi.
        cnnBDCntTot.ConnectionString = modstrcnnBDCnt
        cnnBDCntTot.Open()

        ' Must come before Leer_Efi, which reads decRes for the result account and for formulas
        ' ending in a capital account.
        Calcular_decRes()               'Obtiene totales de Activo, Pasivo, Capital y Resultados
        Leer_Efi()                      'Proceso de llenado de formatos

        cnnBDCntTot.Close()
        cnnBDCntTot.Dispose()
        davCdxBG = New DataView
        davCdxBG = dasCdxBG.Tables("tblGrid").DefaultView
    End Sub
    ''' <summary>
    ''' The caller sets intMax first; each PerformStep then adds 1 up to that maximum.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        'Parámetros para el ProgressBar
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Adds the strings "2000" to "2099", 100 items, so index = year - 2000.
    ''' </summary>
    Private Sub Carga_anos()
        intI = 0
        intAno = 2000
        Do While intAno < 2100
            cmbAno.Items.Add(CStr(intAno))
            intI = intI + 1
            intAno = intAno + 1
        Loop
    End Sub

    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged

        ' Skipped while Load positions the combo.
        If bLoad <> True Then
            Cursor.Current = Cursors.WaitCursor
            modAno = cmbAno.SelectedItem
            ' The database name combines the license key and the chosen year, and the connection
            ' string points at it.
            modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
            modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"
            ' A non-empty result is the connection error. The year globals are then restored while
            ' the combo keeps showing the chosen item.
            If PruebaConexion_BDCnt() <> "" Then
                Beep()
                ErrorProv.SetError(cmbAno, "No existe la Base de Datos")
                modAno = strAnoAnt
                modstrBDCnt = strBDCntAnt
                modstrcnnBDCnt = strCnnBDCntAnt
                cmbAno.Focus()
            Else
                ErrorProv.SetError(cmbAno, "")

                'Puesta en ceros a los subtotales parámetros
                intI = 1
                ' On success the steps of Load are repeated for the new year. strAnoAnt is not
                ' updated, so Closed still restores the year the form opened with.
                Do While intI <= 100
                    decSubTot(intI) = 0.0
                    intI = intI + 1
                Loop

                Leer_Parametros()               'Lee los parámetros de la CB
                Nombre_Mes()
                Calcular_UltDia()
                strNomCta = "EXEC sp_NomSub @Cta"
                Leer_NomCta()                   'Checar cuenta de la cta de resultados

                If strCtaM123 <> Nothing Then
                    Exhibe_Activo()
                    Exhibe_Pasivo()
                    Exhibe_Capital()

                    decRes = decAct - (decPas + decCap) 'Calcula resultado (Utilidad o Pérdida)
                    lblRes.Text = Format(decRes, "#,##0.00").ToString()

                    decCap = decCap + decRes ' Resultado en Capital
                    lblCap.Text = Format(decCap, "#,##0.00").ToString()

                    lblPasCap.Text = Format(decAct, "#,##0.00").ToString()

                    lblActTot.Text = Format(decAct, "#,##0.00").ToString()
                    dtpFecImp.Text = System.DateTime.Today.ToShortDateString()
                    modStrSort = ""
                    lblNomMes.Text = modNomMes
                    grdAct.Focus()
                Else
                    MessageBox.Show("No existe la cuenta de resultados. ", "Consulta no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    frmCtaRes.ShowDialog()
                    Me.Close()
                End If
                lblAno.Text = modAno
            End If

            Cursor.Current = Cursors.Default
        End If

    End Sub
    '==================================================================================
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Prueba Conexion BDCNt
        ' ==============================
        If cnnBDCnt.State <> ConnectionState.Open Then
            '   Conexion Cerrada 
            '   Se intenta abrir 
            Try
                ' If cnnBDCnt is not open, it is opened and closed with the current modstrcnnBDCnt
                ' only as a test. The result is "" on success or the exception message; an already
                ' open connection returns "" untested.
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                PruebaConexion_BDCnt = ""
            Catch ex As Exception
                PruebaConexion_BDCnt = ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            '   Conexion Abierta
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Copies the CntPrm row keyed by strClave into module globals by column position. Columns
    ''' wrapped in their own Try fall back to defaults when NULL. Other columns that fail jump to
    ''' the inner Catch, leaving bolExisteRegistro False; globals set before the failure keep the
    ''' new values and later ones keep the old.
    ''' </summary>
    Private Sub Leer_Parametros()
        'Parametros
        Try
            bolExisteRegistro = False 'Asumir que no existe el registro
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read() Then                   'Se lee el primer registro - sólo hay uno
                    Try
                        modMesOpe = darCnt.GetString(1).Trim() 'Mes de operación ( de 1 a 12)
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim()), "0") & modMesOpe.Trim()
                        modVecAud = darCnt.GetString(2).Trim()
                        ' Folio numbers are left-padded to six digits, so 42 becomes "000042".
                        modFolDg = StrDup(6 - Len(darCnt.GetInt32(3).ToString()), "0") & darCnt.GetInt32(3).ToString() 'Folio Día
                        modFolMa = StrDup(6 - Len(darCnt.GetInt32(4).ToString()), "0") & darCnt.GetInt32(4).ToString() 'Folio Mayor

                        Try
                            modDom = darCnt.GetString(6).Trim() 'Domicilio
                        Catch err As Exception
                            modDom = ""
                        End Try
                        Try
                            modCol = darCnt.GetString(7).Trim() 'Colonia
                        Catch err As Exception
                            modCol = ""
                        End Try
                        Try
                            modCiu = darCnt.GetString(8).Trim()  'Ciudad ó Población
                        Catch err As Exception
                            modCiu = ""
                        End Try
                        Try
                            modRfc = darCnt.GetString(9).Trim()
                        Catch err As Exception
                            modRfc = ""
                        End Try
                        Try
                            modCtaRes = darCnt.GetString(10).Trim()
                        Catch err As Exception
                            modCtaRes = ""
                        End Try
                        modExhPol = darCnt.GetString(25).Trim()

                        Try
                            modCtaAju = darCnt.GetString(26).Trim()
                        Catch err As Exception
                            modCtaAju = ""
                        End Try

                        modPolCheck = darCnt.GetString(27).Trim()
                        modVecCnt = darCnt.GetString(37).Trim()

                        ' Only the second character of modVecCnt decides modStaCnx.
                        If Mid(modVecCnt, 2, 1) = "1" Then
                            modStaCnx = "1"
                        Else
                            modStaCnx = "0"
                        End If

                        Try
                            strSelCarp = darCnt.GetString(34).Trim()
                        Catch err As Exception
                            strSelCarp = "0"
                        End Try
                        ' "0", including a missing column, selects the modPathVentaStd pair; any
                        ' other value selects the modPathVentaRes pair.
                        If strSelCarp = "0" Then
                            modPathVenta = modPathVentaStd
                            modPathVenta2 = modPathVentaStd2
                        Else
                            modPathVenta = modPathVentaRes
                            modPathVenta2 = modPathVentaRes2
                        End If

                        Try
                            modPathUrl = darCnt.GetString(29).Trim()
                        Catch err As Exception
                            modPathUrl = ""
                        End Try
                        modIva = darCnt.GetString(30).Trim()
                        modDecIva = darCnt.GetDecimal(31)
                        ' A stored 0 is replaced by 1, so modDecIva is never 0 afterwards.
                        If modDecIva = 0 Then
                            modDecIva = 1
                        End If
                        modVecSup = darCnt.GetString(32).Trim()
                        modConVta = darCnt.GetString(33).Trim()
                        Try
                            ' Columns 42 to 45 default to 16, 11, 0 and 0 when missing or NULL.
                            mIva0 = darCnt.GetDecimal(42)
                        Catch err As Exception
                            mIva0 = 16.0
                        End Try
                        Try
                            mIva1 = darCnt.GetDecimal(43)
                        Catch err As Exception
                            mIva1 = 11.0
                        End Try
                        Try
                            mIva2 = darCnt.GetDecimal(44)
                        Catch err As Exception
                            mIva2 = 0.0
                        End Try
                        Try
                            mIva3 = darCnt.GetDecimal(45)
                        Catch err As Exception
                            mIva3 = 0.0
                        End Try
                        bolExisteRegistro = True 'Se encontró el registro
                    Catch err As Exception
                        MessageBox.Show(err.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            ' darCnt is Nothing when ExecuteReader never ran; the reader is closed before its
            ' connection.
            If Not darCnt Is Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub


    Private Sub Nombre_Mes()
        ' Val("03") is 3; a month outside 1 to 12 leaves modNomMes unchanged.
        Select Case Val(modMesOpe)
            Case (1)
                modNomMes = "Enero"
            Case (2)
                modNomMes = "Febrero"
            Case (3)
                modNomMes = "Marzo"
            Case (4)
                modNomMes = "Abril"
            Case (5)
                modNomMes = "Mayo"
            Case (6)
                modNomMes = "Junio"
            Case (7)
                modNomMes = "Julio"
            Case (8)
                modNomMes = "Agosto"
            Case (9)
                modNomMes = "Septiembre"
            Case (10)
                modNomMes = "Octubre"
            Case (11)
                modNomMes = "Noviembre"
            Case (12)
                modNomMes = "Diciembre"
        End Select

    End Sub


    Private Sub Calcular_UltDia()
        Select Case Val(modMesOpe)
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case (2)
                ' Since 1900 is divisible by 4, this equals year Mod 4 = 0. For example, 2024
                ' gives 124 Mod 4 = 0, so February has 29 days; the combo's years 2000 to 2099
                ' contain no exceptional century.
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select
    End Sub

End Class
