' Loads daily sales rows from the AnvVtaTot table into a grid, narrows them by a date range, a day
' of the month or a day of the week, and shows summed totals and averages in labels. Load and the
' toolbar refresh first run Inicializar_campos, which resets the two combos and clamps both date
' pickers to the table's oldest and newest dates. Exhibe_grid then queries the rows, and
' Procesa_grid filters them, totals them and rebinds the grid. The bolFecha flag stays False until
' the first successful query, so changes made while the form is first set up do not start queries.
' The module-level values set here (filter, view, dates, report number) are what the print form
' reads.
Imports System.Data.SqlClient
Public Class frmAud_VtaTotDia

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' One print form instance is reused for every ShowDialog call from the toolbar.
    ''' </summary>
    Dim frmImp As New frmAud_ImpReportes                    'Forma de impresión de reportes
    ''' <summary>
    ''' Each query sets this connection's ConnectionString, opens it, and closes and disposes it in
    ''' Finally.
    ''' </summary>
    Dim cnnBDANV As New SqlConnection
    Dim cnnBDAnvfac As New SqlConnection
    Dim cnnBDAnvFec As New SqlConnection
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    ''' <summary>
    ''' Table that Exhibe_grid fills; Calcula_totales runs its Compute calls on it, and davVenta is
    ''' its default view bound to the grid.
    ''' </summary>
    Dim datVenta As New DataTable
    Dim cmdAnv As New SqlCommand
    Dim strAnv As String
    Dim strFiltro As String
    Dim strFechaIni As String                                   'Fecha de inicio
    Dim strFechaFin As String                                   'Fecha de fin
    ''' <summary>
    ''' Set to True only after Exhibe_grid completes a query without error. The date and combo
    ''' change handlers do nothing while it is False.
    ''' </summary>
    Dim bolFecha As Boolean = False                             'Indicador de proceso para cambio de fecha
    Dim datFecha1 As Date                                       'Fecha más antigua en la tabla AnvVtaTot
    Dim datFecha2 As Date                                       'Ultima fecha en la tabla AnvVtaTot
    ''' <summary>
    ''' intJ holds the number of rows left visible in davVenta after filtering, which is shown as
    ''' the day count.
    ''' </summary>
    Dim intI, intJ As Integer
    Dim intRenglon As Integer = -1                              'No hay renglones
    Dim intCol As Integer = -1                                  'No ha seleccionado columna
    Dim intColAnt As Integer = -1                               'No ha seleccionado columna anterior
    Dim strColSort As String
    ''' <summary>
    ''' Index 0 is never used; indexes 1 to 11 hold the column sums, in the order set by
    ''' Calcula_totales.
    ''' </summary>
    Dim decTot(11) As Decimal                                   'Totales
    ''' <summary>
    ''' Upper bound for the loop in Inicializa_tot; it must match the highest index of decTot.
    ''' </summary>
    Dim intMax As Integer = 11                                  'Número de registros para subsecuencia
    Dim ctrStrTot(14) As String                                 'Totales para mandar a impresión
    Dim strFilFecha, strFilLoc, strFilTipo As String            'Filtros para reporte
    Dim strImpIni, strImpFin As String
    Dim strFacIni, strFacFin As String
    Dim strLoc, strFecha1, strFecha2 As String


    ''' <summary>
    ''' Order matters here: clear the shared filters, set the date limits, load the rows, then
    ''' filter and total them. A missing logo file is ignored, and the form opens without it.
    ''' </summary>
    Private Sub frmAud_VtaTotDia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PicLogo.Image = System.Drawing.Bitmap.FromFile(modPathImag & "\sierra1x.png")
        Catch ex As Exception

        End Try
        modStrFiltro = ""                                                   'Sin filtro inicial
        modStrSort = ""                                                     'Sin filtro inicial
        modstrFactura = ""                                                  'Sin filtro inicial
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        cmbDiaMes.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Selects the whole current row on a single or double click, so the highlighted row follows
    ''' the grid cursor.
    ''' </summary>
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click
        If grdVenta.CurrentRowIndex <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub


    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Exhibe_grid is not called here. The rows are read again only if resetting the combos
            ' or dates changes a value and fires a change handler while bolFecha is True;
            ' otherwise the rows already loaded are filtered again.
            Case 2
                'Procesa grid
                Cursor.Current = Cursors.WaitCursor
                Inicializar_campos()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4
                'Reporte de ventas totales por dia
                Try
                    ' modRep tells the print form which report to build, and modDataView hands it
                    ' the current filtered view. The security log is written only after the dialog
                    ' closes; an exception skips it.
                    modRep = 1
                    modDataView = davVenta
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Ventas analítico"
                    Registra_seguridad()
                Catch ex As Exception

                End Try
            Case 6
                'Reporte de Gráfica de ventas
                Try
                    ' Same steps as the analytic report, with report number 2 for the bar chart.
                    modRep = 2
                    modDataView = davVenta
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de ventas analítico - Barras"
                    Registra_seguridad()
                Catch ex As Exception

                End Try
        End Select
    End Sub


    ''' <summary>
    ''' Each date change reruns the query and totals, but only after the first load has set
    ''' bolFecha.
    ''' </summary>
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub


    ''' <summary>
    ''' Index 0 means no weekday is chosen. Any other weekday disables the day-of-month combo, so
    ''' only one of the two day filters is active at a time.
    ''' </summary>
    Private Sub cmbDiaSem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDiaSem.SelectedIndexChanged
        If bolFecha Then
            If cmbDiaSem.SelectedIndex <> 0 Then
                cmbDiaMes.Enabled = False
                cmbDiaSem.Enabled = True
            Else
                cmbDiaMes.Enabled = True
                cmbDiaSem.Enabled = True
            End If
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the weekday handler: choosing a day of the month other than index 0 disables the
    ''' weekday combo.
    ''' </summary>
    Private Sub cmbDiaMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDiaMes.SelectedIndexChanged
        If bolFecha Then
            If cmbDiaMes.SelectedIndex <> 0 Then
                cmbDiaSem.Enabled = False
                cmbDiaMes.Enabled = True
            Else
                cmbDiaSem.Enabled = True
                cmbDiaMes.Enabled = True
            End If
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

#Region " Subrutinas "

    ''' <summary>
    ''' Filters and totals the current rows, then rebinds the grid and selects the first row if
    ''' there is one.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
        If grdVenta.CurrentRowIndex <> -1 Then
            grdVenta.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' The date filter is built only when neither day combo is set. In the day modes the SQL query
    ''' already limits the dates, so strFiltro stays empty, Compute sums every row returned, and
    ''' modStrFiltro keeps its earlier value.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFiltro = ""
        If cmbDiaSem.SelectedIndex = 0 Then
            If cmbDiaMes.SelectedIndex = 0 Then
                strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
                strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
                'Arma filtro principal por fecha
                strFilFecha = "(" & "avtFecha" & " >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND " & "avtFecha" & " <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
                strFiltro = strFilFecha

                If datVenta.Rows.Count <> 0 Then
                    davVenta.RowFilter = strFiltro
                    modStrFiltro = strFiltro
                End If
                modDiaSem = ""
            Else
                ' modDiaSem takes the selected item of whichever day combo is active, and is an
                ' empty string when neither is set.
                modDiaSem = cmbDiaMes.SelectedItem
            End If
        Else
            modDiaSem = cmbDiaSem.SelectedItem
        End If
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        ' Both dates are passed on twice: as yyyyMMdd strings, and as the first 10 characters of
        ' each picker's displayed text.
        modFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        modFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    ''' <summary>
    ''' Sums each column over the rows that match strFiltro. If no row matches, SUM returns DBNull
    ''' and the first assignment throws. The exception is swallowed, so every total stays at the
    ''' zero set by Inicializa_tot.
    ''' </summary>
    Private Sub Calcula_totales()
        'Inicializa arreglo
        Inicializa_tot()
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then
            Try
                decTot(1) = datVenta.Compute("SUM(avtImp)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(avtIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(avtBru)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(avtUni)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(avtPpl)", strFiltro)
                decTot(6) = datVenta.Compute("SUM(avtCue)", strFiltro)
                decTot(7) = datVenta.Compute("SUM(avtPcu)", strFiltro)
                decTot(8) = datVenta.Compute("SUM(avtNot)", strFiltro)
                decTot(9) = datVenta.Compute("SUM(avtPno)", strFiltro)
                decTot(10) = datVenta.Compute("SUM(avtPer)", strFiltro)
                decTot(11) = datVenta.Compute("SUM(avtPpe)", strFiltro)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each average divides the summed gross sales (net plus IVA) by a count, and is skipped when
    ''' that count is zero, which leaves the label blank. For example, gross 1,000.00 over 40
    ''' accounts shows 25.00 in lblPcue.
    ''' </summary>
    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = Format(decTot(4), "##0").ToString
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If
        lblCue.Text = Format(decTot(6), "##0").ToString
        If decTot(6) <> 0 Then
            lblPcue.Text = Format(decTot(3) / decTot(6), "#,##0.00").ToString
        End If
        lblNot.Text = Format(decTot(8), "##0").ToString
        If decTot(8) <> 0 Then
            lblPnot.Text = Format(decTot(3) / decTot(8), "#,##0.00").ToString
        End If
        lblCli.Text = Format(decTot(10), "##0").ToString
        If decTot(10) <> 0 Then
            lblPcli.Text = Format(decTot(3) / decTot(10), "#,##0.00").ToString
        End If
    End Sub

    ''' <summary>
    ''' Blanks every label first, so a skipped average does not keep a value from the previous run.
    ''' </summary>
    Private Sub Inicializa_Totales()
        lblDias.Text = ""
        lblVtaNeta.Text = ""
        lblIva.Text = ""
        lblVtaBruta.Text = ""
        lblPlus.Text = ""
        lblPplu.Text = ""
        lblCue.Text = ""
        lblPcue.Text = ""
        lblNot.Text = ""
        lblPnot.Text = ""
        lblCli.Text = ""
        lblPcli.Text = ""
    End Sub

    ''' <summary>
    ''' Three ways to load rows: the whole table when neither day combo is set, the day-of-month
    ''' query, or the weekday stored procedure. Each one replaces datVenta and davVenta and rebinds
    ''' the grid. An error shows a message box and leaves bolFecha as it was.
    ''' </summary>
    Private Sub Exhibe_grid()
        If cmbDiaSem.SelectedIndex = 0 Then         'Si no tiene dia de la semana.
            If cmbDiaMes.SelectedIndex = 0 Then     'Si no tiene dia de la mes.
                Try
                    cnnBDANV.ConnectionString = modstrcnnBDANV
                    cnnBDANV.Open()
                    ' No WHERE clause here; the date range is applied later, in memory, by
                    ' Ejecuta_Proceso. The +.01 in each divisor avoids division by zero but lowers
                    ' each ratio slightly: an importe of 100 over 4 accounts gives 100/4.01, about
                    ' 24.94.
                    strVenta = "SELECT  AnvVtaTot_Fecha AS avtFecha, AnvVtaTot_Importe AS avtImp, AnvVtaTot_Unidades AS avtUni, AnvVtaTot_PlusDif AS avtDif, AnvVtaTot_PlusTotal AS avtMen, AnvVtaTot_AjustesImporte AS avtAju, AnvVtaTot_AjustesRegistros AS avtAjr, AnvVtaTot_Cuentas AS avtCue, AnvVtaTot_Notas AS avtNot, AnvVtaTot_Personas AS avtPer, AnvVtaTot_CancImporte AS avtCai, AnvVtaTot_CancUnidades AS avtCau, AnvVtaTot_CancRegistros AS avtCar, AnvVtaTot_Iva AS avtIva, AnvVtaTot_Propina AS avtPro, AnvVtaTot_Abierto AS avtAbi, AnvVtaTot_PlusDif / (AnvVtaTot_PlusTotal + .01) AS avtPpd, AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .01) AS avtPaj, AnvVtaTot_Importe / (AnvVtaTot_Cuentas + .01) AS avtPcu, AnvVtaTot_Importe / (AnvVtaTot_Notas + .01) AS avtPno, AnvVtaTot_Importe / (AnvVtaTot_Personas + .01) AS avtPpe, AnvVtaTot_Importe + AnvVtaTot_Iva AS avtBru, AnvVtaTot_Importe / (AnvVtaTot_Unidades + .01) AS avtPpl, DAY(AnvVtaTot_Fecha) AS avtDia FROM    dbo.AnvVtaTot"
                    dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
                    dasVenta = New DataSet
                    dapVenta.Fill(dasVenta, "tblVenta")
                    datVenta = dasVenta.Tables("tblVenta")
                    If Not dasVenta Is Nothing Then
                        'Arma Dataview
                        davVenta = New DataView
                        davVenta = dasVenta.Tables("tblVenta").DefaultView
                        grdVenta.DataSource = davVenta
                        If grdVenta.CurrentRowIndex <> -1 Then
                            grdVenta.Select(0)
                        End If
                    End If
                    bolFecha = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    dapVenta.Dispose()
                    dasVenta.Dispose()
                    cnnBDANV.Close()
                    cnnBDANV.Dispose()
                End Try
            Else
                Try
                    cnnBDANV.ConnectionString = modstrcnnBDANV
                    cnnBDANV.Open()
                    strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
                    strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
                    modFechaIni = strFechaIni
                    modFechaFin = strFechaFin
                    ' Only builds strVenta, so it must run before the command is created on the
                    ' next line.
                    sp_AnvVtaDiames()
                    dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
                    dapVenta.SelectCommand.Parameters.AddWithValue("@FechaIni", strFechaIni)
                    dapVenta.SelectCommand.Parameters.AddWithValue("@FechaFin", strFechaFin)
                    ' The day of the month is sent as the trimmed combo text and compared with
                    ' DAY(AnvVtaTot_Fecha) on the server.
                    dapVenta.SelectCommand.Parameters.AddWithValue("@DiaMes", cmbDiaMes.Text.Trim)
                    dasVenta = New DataSet
                    dapVenta.Fill(dasVenta, "tblVenta")
                    datVenta = dasVenta.Tables("tblVenta")
                    If Not dasVenta Is Nothing Then
                        'Arma Dataview
                        davVenta = New DataView
                        davVenta = dasVenta.Tables("tblVenta").DefaultView
                        grdVenta.DataSource = davVenta
                        If grdVenta.CurrentRowIndex <> -1 Then
                            grdVenta.Select(0)
                        End If
                    End If
                    bolFecha = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    dapVenta.Dispose()
                    dasVenta.Dispose()
                    cnnBDANV.Close()
                    cnnBDANV.Dispose()
                End Try
            End If
        Else
            Try
                cnnBDANV.ConnectionString = modstrcnnBDANV
                cnnBDANV.Open()
                strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
                strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
                modFechaIni = strFechaIni
                modFechaFin = strFechaFin
                strVenta = "EXEC sp_AnvVtaDiaSem @FechaIni, @FechaFin, @DiaSem"
                dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
                dapVenta.SelectCommand.Parameters.AddWithValue("@FechaIni", strFechaIni)
                dapVenta.SelectCommand.Parameters.AddWithValue("@FechaFin", strFechaFin)
                ' The weekday is sent as the combo's index, not its text, so the order of the
                ' combo items has to match what sp_AnvVtaDiaSem expects.
                dapVenta.SelectCommand.Parameters.AddWithValue("@DiaSem", CStr(cmbDiaSem.SelectedIndex))
                dasVenta = New DataSet
                dapVenta.Fill(dasVenta, "tblVenta")
                datVenta = dasVenta.Tables("tblVenta")
                If Not dasVenta Is Nothing Then
                    'Arma Dataview
                    davVenta = New DataView
                    davVenta = dasVenta.Tables("tblVenta").DefaultView
                    grdVenta.DataSource = davVenta
                    If grdVenta.CurrentRowIndex <> -1 Then
                        grdVenta.Select(0)
                    End If
                End If
                bolFecha = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapVenta.Dispose()
                dasVenta.Dispose()
                cnnBDANV.Close()
                cnnBDANV.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Puts into strVenta the same columns as the full-table query, plus Expr1, the DATEPART
    ''' weekday number. Rows are limited to the date range and to one day of the month.
    ''' </summary>
    Private Sub sp_AnvVtaDiames()
        strVenta = "SELECT AnvVtaTot_Fecha AS avtFecha, AnvVtaTot_Importe AS avtImp, AnvVtaTot_Unidades AS avtUni, AnvVtaTot_PlusDif AS avtDif, AnvVtaTot_PlusTotal AS avtMen, AnvVtaTot_AjustesImporte AS avtAju, AnvVtaTot_AjustesRegistros AS avtAjr, AnvVtaTot_Cuentas AS avtCue, AnvVtaTot_Notas AS avtNot, AnvVtaTot_Personas AS avtPer, AnvVtaTot_CancImporte AS avtCai, AnvVtaTot_CancUnidades AS avtCau, AnvVtaTot_CancRegistros AS avtCar, AnvVtaTot_Iva AS avtIva, AnvVtaTot_Propina AS avtPro, AnvVtaTot_Abierto AS avtAbi, AnvVtaTot_PlusDif / (AnvVtaTot_PlusTotal + .01) AS avtPpd, AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .01) AS avtPaj, AnvVtaTot_Importe / (AnvVtaTot_Cuentas + .01) AS avtPcu, AnvVtaTot_Importe / (AnvVtaTot_Notas + .01) AS avtPno, AnvVtaTot_Importe / (AnvVtaTot_Personas + .01) AS avtPpe, AnvVtaTot_Importe + AnvVtaTot_Iva AS avtBru, AnvVtaTot_Importe / (AnvVtaTot_Unidades + .01) AS avtPpl, DAY(AnvVtaTot_Fecha) AS avtDia, DATEPART(dw, AnvVtaTot_Fecha) AS Expr1 " & _
                "FROM   dbo.AnvVtaTot " & _
                "WHERE ((dbo. AnvVtaTot. AnvVtaTot_Fecha >= @FechaIni) and (dbo. AnvVtaTot. AnvVtaTot_Fecha <= @FechaFin)) and (DAY(AnvVtaTot_Fecha)  = @DiaMes)"
    End Sub

    ''' <summary>
    ''' Setting both indexes to 0 clears the day filters; after the first load this can fire the
    ''' combo handlers and rerun the query.
    ''' </summary>
    Private Sub Inicializar_campos()
        cmbDiaSem.Enabled = True
        cmbDiaMes.Enabled = True
        cmbDiaSem.SelectedIndex = 0
        cmbDiaMes.SelectedIndex = 0
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Reads the oldest and newest dates in AnvVtaTot and uses them as the limits of both pickers.
    ''' The pickers then start at the full range.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) " & "FROM AnvVtaTot"                                              'Carga la fecha más vieja
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' An empty table returns DBNull, which fails to convert to Date, so today's date
                ' is used instead.
                datFecha1 = cmdAnv.ExecuteScalar                                                                'Lee fecha
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) " & "FROM AnvVtaTot"                                              'Carga la fecha más reciente
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar                                                                'Lee fecha
            Catch ex As Exception
                datFecha2 = Today
            Finally
                ' The end picker is set here and again after the limits are applied.
                dtpFechaFin.Text = datFecha2.ToShortDateString
            End Try
            'Limite de fechas
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Zeros indexes 1 to intMax only; index 0 is never used.
    ''' </summary>
    Private Sub Inicializa_tot() 'Inicializa totales
        For intI = 1 To intMax
            decTot(intI) = 0.0
        Next
    End Sub

    ''' <summary>
    ''' A blank value returns the bare word NULL. Any other value has its single quotes doubled, is
    ''' trimmed and is wrapped in quotes, so a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String 'Ajusta formato de campo string
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

#End Region


End Class
