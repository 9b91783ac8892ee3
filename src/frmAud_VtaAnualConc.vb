' Shows a yearly table of indicators, one row per indicator with a column for each month and a
' yearly total, either for all locations or for the one picked in cmbLoc. Exhibe_grid reads the
' raw monthly figures into davVenta2. On the same open connection it then calls Exhibe_Grid2,
' which runs a stored procedure, turns each figure into display text through Formatea and leaves
' the result in davVenta, the view the grid and the printed report use. The two chart buttons
' match the grid's current row to davVenta2 by its aNom name and pass that name's numeric rows on
' through module fields. intS and bolSel carry the selected row across reloads.
Imports System.Data.SqlClient
Public Class frmAud_VtaAnualConc
    'Windows reportes
    Dim frmImp As New frmAud_ImpReportes
    'conexiones para formato de grid
    Dim cnnBDANV As New SqlConnection
    Dim cnnBDAnvfac As New SqlConnection
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim datVenta As New DataTable
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    ''' <summary>
    ''' Formatted rows from Exhibe_Grid2; bound to the grid, printed by the report button, and read
    ''' by row index to find the selected indicator's name.
    ''' </summary>
    Dim davVenta As New DataView
    ''' <summary>
    ''' Unformatted rows from the first query in Exhibe_grid; the charts copy from here so they
    ''' receive numbers rather than formatted text.
    ''' </summary>
    Dim davVenta2 As New DataView
    ''' <summary>
    ''' Rebuilt on each chart request as a filtered view over a fresh copy of davVenta2's rows.
    ''' </summary>
    Dim davVenta3 As New DataView
    Dim strFiltro As String
    ''' <summary>
    ''' intS is the row index to reselect after a reload; grid clicks and chart requests set it, and
    ''' load and refresh reset it to 0.
    ''' </summary>
    Dim intI, intJ, intS As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    'Manejo de totales
    Dim decTot(12) As Decimal
    Dim intMax As Integer = 12
    Dim decAnual As Decimal
    Dim ctrStrTot(14) As String
    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String
    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String
    Dim strS As String
    Dim decVta(12) As Decimal
    Dim strNoc As String
    Dim strPlu As String
    ''' <summary>
    ''' False at start and during a toolbar refresh, so the reload selects the first row; True
    ''' otherwise, so reloads reselect row intS.
    ''' </summary>
    Dim bolSel As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Form"
    Private Sub frmAud_VtaAnualConc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The logo is optional: a missing or unreadable image file is silently ignored.
        Try
            Me.PicLogo.Image = Image.FromFile(modPathImag & "\sierra1x.png")
        Catch exc As Exception
        End Try
        ' Clears module-level filter, sort and invoice values before the first load.
        modStrFiltro = ""
        modStrSort = ""
        modstrFactura = ""
        ' Setting index 0 may itself raise SelectedIndexChanged and load the grid; the explicit
        ' Exhibe_grid call below loads it either way.
        cmbLoc.SelectedIndex = 0
        intS = 0
        Exhibe_grid()
        ' Turned on only after the first load, so that load selects row 0 and later reloads
        ' restore intS.
        bolSel = True
        Cursor.Current = Cursors.Default
    End Sub

#End Region

    ''' <summary>
    ''' Any location change reloads the whole grid; index 0 stands for all locations.
    ''' </summary>
    Private Sub cmbLoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLoc.SelectedIndexChanged
        Exhibe_grid()
    End Sub

    ''' <summary>
    ''' Handles both single and double clicks and remembers the clicked row in intS so reloads and
    ''' charts return to it.
    ''' </summary>
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click
        If grdVenta.CurrentRowIndex <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
            intS = grdVenta.CurrentRowIndex
        End If
    End Sub

#Region "toolbar"
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Buttons are identified by their position in the toolbar, so reordering them changes
        ' which case runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'exhibir
                ' Resetting to index 0 may already reload through SelectedIndexChanged while
                ' bolSel is still True; the explicit reload with bolSel False then moves the
                ' selection to the first row.
                cmbLoc.SelectedIndex = 0
                intS = 0
                bolSel = False
                Exhibe_grid()
                bolSel = True
            Case 4 'reporte
                Try
                    ' Report settings go through module fields set before frmImp is shown; mode 4
                    ' prints the formatted davVenta, and the activity is logged after the dialog
                    ' closes. Any exception skips the logging silently.
                    modRep = 4
                    modDataView = davVenta
                    modTitRep = If(cmbLoc.SelectedIndex = 0, "", "Localización " & cmbLoc.Text)
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Anual analítico concentrado. " & modTitRep & ". " & modTitRep2
                    Registra_seguridad()
                Catch exc As Exception
                End Try
            Case 6 'grafica
                ' With no row shown there is no indicator to chart.
                If grdVenta.CurrentRowIndex = -1 Then Exit Select
                ' Mode 5 with type 1 is the bar chart; the pie case below differs only in mode 6
                ' and type 2.
                modRep = 5
                intS = Me.grdVenta.CurrentRowIndex
                modTipRep = 1
                davVenta3 = New DataView
                ' Copies davVenta2's rows in view order into a fresh table, so the chart filter
                ' leaves davVenta2 untouched; this overwrites the shared datVenta field.
                datVenta = davVenta2.Table.Clone
                For intI = 0 To davVenta2.Count - 1
                    datVenta.ImportRow(davVenta2(intI).Row)
                Next
                davVenta3 = datVenta.DefaultView
                ' The grid row is matched to the raw data by name: the name Ventas 'A' becomes the
                ' filter (aNom = 'Ventas ''A'''). Every raw row with that name passes the filter.
                strFiltro = "(aNom = " & PreparaStr(davVenta(grdVenta.CurrentRowIndex)("aNom").ToString.Trim) & ")"
                davVenta3.RowFilter = strFiltro

                Try
                    modTitRep = davVenta(grdVenta.CurrentRowIndex)("aNom").ToString.Trim
                    If cmbLoc.SelectedIndex = 0 Then
                        modTitRep2 = ""
                    Else
                        modTitRep2 = "Localización " & cmbLoc.SelectedItem
                    End If
                    modDataView = davVenta3
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica anual concentrado - Barras. " & modTitRep & ". " & modTitRep2
                    Registra_seguridad()
                    ' Restores the highlight on the row that was charted.
                    grdVenta.Select(intS)
                Catch exc As Exception
                End Try
            Case 8 'grafica2
                ' Same flow as the bar chart, with mode 6 and type 2 for the pie chart.
                If grdVenta.CurrentRowIndex = -1 Then Exit Select
                modRep = 6
                intS = Me.grdVenta.CurrentRowIndex
                modTipRep = 2
                davVenta3 = New DataView
                datVenta = davVenta2.Table.Clone
                For intI = 0 To davVenta2.Count - 1
                    datVenta.ImportRow(davVenta2(intI).Row)
                Next
                davVenta3 = datVenta.DefaultView
                strFiltro = "(aNom = " & PreparaStr(davVenta(grdVenta.CurrentRowIndex)("aNom").ToString.Trim) & ")"
                davVenta3.RowFilter = strFiltro

                Try
                    modTitRep = davVenta(grdVenta.CurrentRowIndex)("aNom").ToString.Trim
                    If cmbLoc.SelectedIndex = 0 Then
                        modTitRep2 = ""
                    Else
                        modTitRep2 = "Localización " & cmbLoc.SelectedItem
                    End If
                    modDataView = davVenta3
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica anual concentrado - Pastel. " & modTitRep & ". " & modTitRep2
                    Registra_seguridad()
                    grdVenta.Select(intS)
                Catch exc As Exception
                End Try
        End Select
    End Sub
#End Region

#Region "Exhibe grid"
    ''' <summary>
    ''' Loads the raw rows for the chosen scope and calls Exhibe_Grid2 while the connection is still
    ''' open. It then binds davVenta and restores the selection. On an error a message box shows it,
    ''' and davVenta keeps the view from the previous load.
    ''' </summary>
    Private Sub Exhibe_grid()

        If cmbLoc.SelectedIndex = 0 Then
            'EXHIBE EN GRID
            modTitRep = ""
            Try
                ' Set before every Open because the Finally block closes and disposes the
                ' connection after each load.
                cnnBDANV.ConnectionString = modstrcnnBDANV
                cnnBDANV.Open()
                ' All-locations query: aTot is computed in SQL as the sum of the twelve month
                ' columns, and only rows with AnvTit_Sel = '1' are read, in AnvTit_Ord order.
                strVenta = "SELECT TOP 100 PERCENT " & _
                           "AnvTit_Rep AS aRep, AnvTit_Nom AS aNom, AnvTit_01 AS Ene, AnvTit_02 AS Feb, AnvTit_03 AS Mar, " & _
                           "AnvTit_04 AS Abr, AnvTit_05 AS May, AnvTit_06 AS Jun, AnvTit_07 AS Jul, AnvTit_08 AS Ago, AnvTit_09 AS Sep, " & _
                           "AnvTit_10 AS Oct, AnvTit_11 AS Nov, AnvTit_12 AS Dic, " & _
                           "AnvTit_01 + AnvTit_02 + AnvTit_03 + AnvTit_04 + AnvTit_05 + AnvTit_06 + AnvTit_07 + AnvTit_08 + AnvTit_09 + AnvTit_10 + AnvTit_11 + AnvTit_12 AS aTot, " & _
                           "AnvTit_Ord, AnvTit_Sel " & _
                           "FROM  dbo.AnvTit " & _
                           "WHERE (AnvTit_Sel = '1') " & _
                           "ORDER BY AnvTit_Ord"
                dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
                dasVenta = New DataSet
                dapVenta.Fill(dasVenta, "grdVenta")
                datVenta = dasVenta.Tables("grdVenta")
                If Not dasVenta Is Nothing Then
                    davVenta2 = New DataView
                    davVenta2 = dasVenta.Tables("grdVenta").DefaultView
                End If
                ' Must run before the Finally block, because it reuses cnnBDANV and dapVenta while
                ' they are open.
                Exhibe_Grid2()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' By this point dasVenta is the set Exhibe_Grid2 built, which replaced the one
                ' filled above.
                dapVenta.Dispose()
                dasVenta.Dispose()
                cnnBDANV.Close()
                cnnBDANV.Dispose()
            End Try
        Else
            'EXHIBE EN GRID
            modTitRep = "Localización " & cmbLoc.Text
            Try
                cnnBDANV.ConnectionString = modstrcnnBDANV
                cnnBDANV.Open()
                ' Per-location query: joins the location rows to AnvTit on the report key to get
                ' names and filters by the location's displayed text, whereas Exhibe_Grid2 passes
                ' the combo index instead.
                strVenta = "SELECT   TOP 100 PERCENT dbo.AnvTitConc.AnvTitConc_Rep AS aRep, dbo.AnvTit.AnvTit_Nom AS aNom, dbo.AnvTit.AnvTit_NomL AS aNol, dbo.AnvTitConc.AnvTitConc_Loc AS aLoc, " & _
                            "dbo.AnvTitConc.AnvTitConc_Ord AS aOrd, dbo.AnvTitConc.AnvTitConc_Sel AS aSel, dbo.AnvTitConc.AnvTitConc_01 AS Ene, dbo.AnvTitConc.AnvTitConc_02 AS Feb, " & _
                            "dbo.AnvTitConc.AnvTitConc_03 AS Mar, dbo.AnvTitConc.AnvTitConc_04 AS Abr, dbo.AnvTitConc.AnvTitConc_05 AS May, dbo.AnvTitConc.AnvTitConc_06 AS Jun, dbo.AnvTitConc.AnvTitConc_07 AS Jul, " & _
                            "dbo.AnvTitConc.AnvTitConc_08 AS Ago, dbo.AnvTitConc.AnvTitConc_09 AS Sep, dbo.AnvTitConc.AnvTitConc_10 AS Oct, dbo.AnvTitConc.AnvTitConc_11 AS Nov, dbo.AnvTitConc.AnvTitConc_12 AS Dic, " & _
                            "dbo.AnvTitConc.AnvTitConc_01 + dbo.AnvTitConc.AnvTitConc_02 + dbo.AnvTitConc.AnvTitConc_03 + dbo.AnvTitConc.AnvTitConc_04 + dbo.AnvTitConc.AnvTitConc_05 + dbo.AnvTitConc.AnvTitConc_06 + dbo.AnvTitConc.AnvTitConc_07 + " & _
                            "dbo.AnvTitConc.AnvTitConc_08 + dbo.AnvTitConc.AnvTitConc_09 + dbo.AnvTitConc.AnvTitConc_10 + dbo.AnvTitConc.AnvTitConc_11 + dbo.AnvTitConc.AnvTitConc_12 AS aTot " & _
                            "FROM       dbo.AnvTitConc INNER JOIN " & _
                            "dbo.AnvTit ON dbo.AnvTitConc.AnvTitConc_Rep = dbo.AnvTit.AnvTit_Rep " & _
                            "WHERE      (dbo.AnvTitConc.AnvTitConc_Sel = '1') AND (dbo.AnvTitConc.AnvTitConc_Loc = " & PreparaStr(cmbLoc.SelectedItem) & ") " & _
                            "ORDER BY   dbo.AnvTitConc.AnvTitConc_Ord"
                dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
                dasVenta = New DataSet
                dapVenta.Fill(dasVenta, "grdVenta")
                datVenta = dasVenta.Tables("grdVenta")
                If Not dasVenta Is Nothing Then
                    davVenta2 = New DataView
                    davVenta2 = dasVenta.Tables("grdVenta").DefaultView
                End If
                Exhibe_Grid2()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapVenta.Dispose()
                dasVenta.Dispose()
                cnnBDANV.Close()
                cnnBDANV.Dispose()
            End Try

        End If
        ' Binds the formatted view, replacing the cloned table that Exhibe_Grid2 bound a moment
        ' earlier.
        grdVenta.DataSource = davVenta

        ' After a reload the first row is selected when bolSel is False, otherwise row intS; an
        ' empty grid has CurrentRowIndex -1 and is left alone.
        If bolSel = False Then
            If grdVenta.CurrentRowIndex <> -1 Then
                grdVenta.Select(0)
            End If
        Else
            If grdVenta.CurrentRowIndex <> -1 Then
                grdVenta.Select(intS)
                grdVenta.CurrentRowIndex = intS
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the totals stored procedure on the connection Exhibe_grid opened and rewrites each
    ''' month and the total as display text.
    ''' </summary>
    Private Sub Exhibe_Grid2()
        'EXHIBE EN GRID
        Try
            If cmbLoc.SelectedIndex = 0 Then
                strVenta = "sp_AcuTot "
            Else
                ' The location goes in as the quoted combo index, so index 3 becomes sp_AcuTotLoc
                ' '3'.
                strVenta = "sp_AcuTotLoc " & PreparaStr(cmbLoc.SelectedIndex.ToString)
            End If
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "grdVenta")
            If dasVenta.Tables("grdVenta").Rows.Count > 0 Then
                Dim drw As DataRow
                ' datVenta starts as an empty copy of the result's columns, and each row is
                ' imported into it after formatting.
                datVenta = dasVenta.Tables("grdVenta").Clone
                For Each drw In dasVenta.Tables("grdVenta").Rows
                    ' Formatting writes into the result table itself, so davVenta below also holds
                    ' the formatted text.
                    drw("Ene") = Formatea(drw("Ene"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("Feb") = Formatea(drw("Feb"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("Mar") = Formatea(drw("Mar"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("Abr") = Formatea(drw("Abr"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("May") = Formatea(drw("May"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("Jun") = Formatea(drw("Jun"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("Jul") = Formatea(drw("Jul"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("Ago") = Formatea(drw("Ago"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("Sep") = Formatea(drw("Sep"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("Oct") = Formatea(drw("Oct"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("Nov") = Formatea(drw("Nov"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("Dic") = Formatea(drw("Dic"), drw("AnvTit_SinDec"), drw("aNom"))
                    drw("aTot") = Formatea(drw("aTot"), drw("AnvTit_SinDec"), drw("aNom"))
                    datVenta.ImportRow(drw)
                Next
                grdVenta.DataSource = datVenta
            End If
            ' With no rows the grid and the print show an empty table, not the previous data.
            davVenta = dasVenta.Tables("grdVenta").DefaultView

        Catch exc As Exception
            ' Errors only show a message; the selection step below still runs.
            MsgBox(exc.Message)
        End Try
        If bolSel = False Then
            If grdVenta.CurrentRowIndex <> -1 Then
                grdVenta.Select(0)
            End If
        Else
            If grdVenta.CurrentRowIndex <> -1 Then
                grdVenta.Select(intS)
                grdVenta.CurrentRowIndex = intS
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rows named "-" get a blank cell. Otherwise a flag of 1 gives a grouped whole number and any
    ''' other flag two decimals: 1234567.891 gives 1,234,568 or 1,234,567.89, with separators from
    ''' the current culture.
    ''' </summary>
    Public Function Formatea(ByVal Valor_Mes As String, ByVal AnvTit_SinDec As Integer, ByVal Valor_Nombre As String) As String
        If Valor_Nombre.Trim = "-" Then
            Return " "
        Else
            If AnvTit_SinDec = 1 Then
                Return Format(CType(Valor_Mes, Decimal), "###,###,##0")
            Else
                Return Format(CType(Valor_Mes, Decimal), "###,###,##0.00")
            End If
        End If
    End Function
#End Region

    ''' <summary>
    ''' Builds a literal for SQL text or a RowFilter: blank or whitespace input gives an unquoted
    ''' NULL; other input has its single quotes doubled and is trimmed and quoted, so "  Norte "
    ''' becomes 'Norte'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Zeroes decTot(1) through decTot(intMax), which is 12; element 0 is not touched.
    ''' </summary>
    Private Sub Inicializa_tot()
        For intI = 1 To intMax
            decTot(intI) = 0
        Next intI
    End Sub
End Class
