' Loads sales rows from the stored procedure sp_AnvFecCat for a chosen date range, binds them to a
' grid, can narrow them to a PLU prefix, and shows column totals in labels. On load,
' Inicializar_campos clears the PLU and limits both date pickers to the oldest and newest dates in
' AnvVtaTot. Exhibe_grid then fills a fresh table and view, and Procesa_grid filters that view and
' recomputes the totals. The report buttons pass the current view and a report code to frmImp
' through module variables. The bolFecha flag keeps the date pickers from querying until the first
' load has succeeded.
Imports System.Data.SqlClient

Public Class frmAud_FecCat
    Inherits System.Windows.Forms.Form

    Dim frmImp As New frmAud_ImpReportes
    Dim cnnBDANV, cnnBDAnvfac As New SqlClient.SqlConnection
    Dim frmConsulta As New frmAud_ConsultarCat
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim datVenta As New DataTable
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim cnnBDAnvFec As New SqlClient.SqlConnection
    Dim cmdAnv As SqlCommand
    Dim strAnv As String
    Dim datFecha1, datFecha2 As Date
    Dim strFiltro As String
    Dim intI, intJ As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    Dim strFechaIni, strFechaFin, strFecha As String
    ''' <summary>
    ''' Indexes 1 to intMax hold the column sums in the order Calcula_totales assigns them; index 0
    ''' is never written.
    ''' </summary>
    Dim decTot(8) As Decimal
    Dim intMax As Integer = 8
    Dim intLinea As Integer
    Dim strFilFecha, strFilLoc, strFilTipo, strFilPlu As String
    Dim strImpIni, strImpFin, strFacIni, strFacFin As String
    Dim strLoc, strLineaAsc, strPlux, strNomPlu, strNumPlu As String
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Takes the drive prefix of the current directory, so a current directory of "D:\App" gives
    ''' "D:\TrfAnv".
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir, 1, 2) & "\TrfAnv"
    ''' <summary>
    ''' Stays False until Exhibe_grid fills the grid once, so the picker values that Limite_Fechas
    ''' sets during the first load do not start queries. After that, setting the pickers refreshes
    ''' the grid through their ValueChanged handlers.
    ''' </summary>
    Dim bolFecha As Boolean = False

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub frmAud_FecCat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A missing or unreadable logo file is ignored and the form loads without it.
            PicLogo.Image = Image.FromFile(modPathImag & "\" & "sierra1x.png")
        Catch ex As Exception

        End Try

        ' Clears the module-level filter, sort and invoice values that other forms share, so no
        ' earlier state carries over.
        modStrFiltro = ""
        modStrSort = ""
        modstrFactura = ""

        Inicializar_campos()
        Exhibe_grid()

        Procesa_grid()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick

        ' Selects the whole current row, and does nothing when the grid has no current row.
        If grdVenta.CurrentRowIndex <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Each report case sets a report code in modRep and hands the live, possibly filtered,
        ' view to frmImp through modDataView before showing it modally. It then logs the action as
        ' type "R". Any exception is swallowed, so the log entry is skipped if the report fails.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2
                Cursor.Current = Cursors.WaitCursor

                Inicializar_campos()
                Exhibe_grid()
                Procesa_grid()

                Cursor.Current = Cursors.Default

            Case 4      'REPORTE
                Try
                    modRep = 34

                    modDataView = davVenta

                    frmImp.ShowDialog()

                    strTipo = "R"
                    strActividad = "Reporte: Ventas por categoria resúmen"

                    Registra_seguridad()

                Catch ex As Exception

                End Try

            Case 6      'Grafica barras
                Try
                    modRep = 35

                    modDataView = davVenta

                    frmImp.ShowDialog()

                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de ventas por categoria resúmen - Barras"

                    Registra_seguridad()

                Catch ex As Exception

                End Try

            Case 8      'Grafica pastel
                Try
                    modRep = 36

                    modDataView = davVenta

                    frmImp.ShowDialog()

                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de ventas por categoria resúmen - Pastel"

                    Registra_seguridad()

                Catch ex As Exception

                End Try

        End Select

    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles dtpFechaIni.ValueChanged

        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If

    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles dtpFechaFin.ValueChanged

        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If

    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtPlu.TextChanged

        ' Right-pads the PLU with spaces to five characters so it can match the first five columns
        ' of a CSV line, e.g. "12" becomes "12   ".
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text.Trim), " ")

        Asignar_nombreCompleto()

        Exhibe_grid()
        Procesa_grid()

        ' Set after the refresh because Inicializa_Totales, called from Procesa_grid, clears
        ' lblDescripcion.
        lblDescripcion.Text = strNomPlu

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        frmConsulta.ShowDialog()

        ' An empty modClave means nothing was chosen in the lookup form, so focus goes back to the
        ' PLU box.
        If modClave = "" Then
            txtPlu.Focus()
        Else
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If

    End Sub

    Private Sub Procesa_grid()

        Ejecuta_Proceso()

        grdVenta.DataSource = davVenta

        If grdVenta.CurrentRowIndex <> -1 Then
            grdVenta.Select(0)
        End If

    End Sub

#Region " Procesos "

    Private Sub Ejecuta_Proceso()

        If txtPlu.Text <> "" Then

            ' Builds a prefix match on the aPlu column, e.g. text 12 gives (aPlu LIKE '12*').
            strFilPlu = "(aPlu LIKE " & PreparaStr(EscapaLike(txtPlu.Text) & "*") & ")"

            strFiltro = strFilPlu

            ' The filter is applied only when the table has rows. The same strFiltro string is
            ' reused by Compute, so the totals match the rows the grid shows.
            If datVenta.Rows.Count <> 0 Then
                davVenta.RowFilter = strFiltro
            End If

        Else

            strFiltro = ""

        End If

        Inicializa_Totales()

        Calcula_totales()

        Exhibe_Totales()

        ' Keeps the first ten characters of each picker's text in module variables for the report
        ' form.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)

    End Sub

    Private Sub Calcula_totales()

        Inicializa_tot()

        ' Row count of the filtered view, shown in lblDias.
        intJ = CInt(Val(davVenta.Count.ToString))

        If datVenta.Rows.Count <> 0 Then
            Try
                ' Compute returns DBNull when no rows match, so CDec throws. The empty Catch then
                ' leaves that sum and every later one at the zero set by Inicializa_tot.
                decTot(1) = CDec(datVenta.Compute("SUM(aImp)", strFiltro))
                decTot(2) = CDec(datVenta.Compute("SUM(aIva)", strFiltro))
                decTot(3) = CDec(datVenta.Compute("SUM(aTot)", strFiltro))
                decTot(4) = CDec(datVenta.Compute("SUM(aCan)", strFiltro))   'Plus
                decTot(5) = CDec(datVenta.Compute("SUM(aPrp)", strFiltro))
                decTot(6) = CDec(datVenta.Compute("SUM(aCai)", strFiltro))
                decTot(7) = CDec(datVenta.Compute("SUM(aCau)", strFiltro))
                decTot(8) = CDec(datVenta.Compute("SUM(aCar)", strFiltro))
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub Exhibe_Totales()

        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = Format(decTot(4), "##0").ToString

        ' Average per unit is the gross total divided by the quantity, e.g. 1500.00 / 300 = 5.00.
        ' When the quantity is zero the label keeps the blank that Inicializa_Totales gave it.
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If

        lblCancImp.Text = Format(decTot(6), "#,##0.00").ToString
        lblCancPlus.Text = Format(decTot(7), "##0").ToString
        lblCancRegs.Text = Format(decTot(8), "##0").ToString

    End Sub

    Private Sub Inicializa_Totales()

        lblDias.Text = ""
        lblVtaNeta.Text = ""
        lblIva.Text = ""
        lblVtaBruta.Text = ""
        lblPlus.Text = ""
        lblPplu.Text = ""
        lblCancImp.Text = ""
        lblCancPlus.Text = ""
        lblCancRegs.Text = ""

        lblDescripcion.Text = ""

    End Sub

    Private Sub Exhibe_grid()

        Try        'cnnBDANV
            ' The connection string is set before every Open because the same connection object is
            ' closed and disposed at the end of each call.
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            ' Dates go to the procedure as yyyyMMdd strings, e.g. 2 March of a year becomes
            ' YYYY0302, and are copied to module variables for the reports.
            strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString

            modFechaIni = strFechaIni
            modFechaFin = strFechaFin

            strVenta = "EXEC sp_AnvFecCat @FechaIni, @FechaFin"

            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaIni", strFechaIni)
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaFin", strFechaFin)

            ' A new DataSet on each call replaces the previous rows instead of appending to them.
            dasVenta = New DataSet

            dapVenta.Fill(dasVenta, "tblVenta")

            datVenta = dasVenta.Tables("tblVenta")

            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta

                If grdVenta.CurrentRowIndex <> -1 Then
                    grdVenta.Select(0)
                End If

                ' Set only after a successful fill, which lets the date pickers trigger reloads
                ' from now on.
                bolFecha = True

            End If

        Catch ex As Exception
            ' Errors are shown to the user, and the grid keeps whatever it was bound to before.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_campos()

        txtPlu.Text = ""
        lblDescripcion.Text = ""

        Limite_Fechas()

    End Sub

    Private Sub Limite_Fechas()

        Try
            ' Runs two scalar queries on one open connection. The earliest and latest AnvVtaTot
            ' dates bound both pickers.
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()

            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"

            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)

            Try
                ' On an empty table MIN returns DBNull, CDate throws, and today's date is used
                ' instead. The MAX query below does the same.
                datFecha1 = CDate(cmdAnv.ExecuteScalar)
            Catch ex As Exception
                datFecha1 = Today
            End Try


            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"

            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)

            Try
                datFecha2 = CDate(cmdAnv.ExecuteScalar)
            Catch ex As Exception
                datFecha2 = Today
            Finally
                dtpFechaFin.Text = datFecha2.ToShortDateString
            End Try

            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2

            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            ' Both pickers start at the full span of the data, oldest to newest.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString


        Catch ex As Exception

        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub

    Private Sub Inicializa_tot()

        For intI = 1 To intMax
            decTot(intI) = 0
        Next

    End Sub

#End Region

    Private Function PreparaStr(ByVal strValor As String) As String
        'Prepara el dato tipo string para el query a SQL Server.

        If strValor.Trim = "" Then
            ' Returns an unquoted NULL for blank input. Otherwise it doubles single quotes and
            ' wraps the value in quotes, e.g. O'B becomes 'O''B'.
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"            'se pueden quitar los espacios
        End If

    End Function

    ''' <summary>
    ''' Looks up the PLU name in a fixed-width text file: columns 1 to 5 hold the PLU and characters
    ''' 20 to 43 hold the name. It stops at the first matching line whose name is not blank, and
    ''' strNomPlu stays empty when no line matches.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()

        strNomPlu = ""

        Try
            ' File number 5 is released by FileClose on every exit path, including the early Exit
            ' Sub, because the Finally block always runs.
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)

            Do While Not EOF(5)
                strLineaAsc = LineInput(5)

                strPlux = Mid(strLineaAsc, 1, 5)

                If strPlux = strNumPlu Then

                    If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                        strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                        FileClose(5)
                        Exit Sub
                    End If

                End If

                intLinea += 1
            Loop

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            FileClose(5)

        End Try

    End Sub

End Class
