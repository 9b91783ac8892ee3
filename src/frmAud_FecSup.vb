''' <summary>
''' Shows sales by super category for a chosen date range, loaded through a stored procedure, with
''' an optional prefix filter on the PLU code and totals shown below the grid. Limite_Fechas bounds
''' both date pickers by the earliest and latest recorded sale dates. Exhibe_grid then reloads the
''' table for the picked range, and Procesa_grid applies the PLU filter and recomputes the totals
''' with the same filter string, so Exhibe_grid must run first. Date changes reload the data only
''' after bolFecha is set by a first successful load. Each report button passes the current view to
''' frmImp through module variables and then calls Registra_seguridad with a description of the
''' report.
''' </summary>
Public Class frmAud_FecSup
    Inherits System.Windows.Forms.Form


    Dim frmImp As New frmAud_ImpReportes
    Dim cnnBDANV As New SqlClient.SqlConnection
    Dim cnnBDAnvfac As New SqlClient.SqlConnection
    Dim frmConsulta As New frmAud_ConsultarSup
    Dim dapVenta As New SqlClient.SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlClient.SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim datVenta As New DataTable

    Dim cnnBDAnvFec As New SqlClient.SqlConnection
    Dim cmdAnv As SqlClient.SqlCommand
    Dim strAnv As String

    Dim datFecha1 As Date
    Dim datFecha2 As Date

    Dim strFiltro As String

    Dim intI As Integer
    Dim intJ As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String

    Dim strFechaIni As String
    Dim strFechaFin As String
    Dim strFecha As String

    ''' <summary>
    ''' Totals for eight summed columns, kept in slots 1 through intMax; slot 0 is never written
    ''' here.
    ''' </summary>
    Dim decTot(8) As Decimal
    Dim intMax As Integer = 8
    Dim intLinea As Integer


    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String
    Dim strFilPlu As String

    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String

    Dim strLineaAsc As String
    Dim strPlux As String
    Dim strNomPlu As String
    Dim strNumPlu As String

    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Drive letter of the current directory plus \TrfAnv, so a current directory of D:\Apps gives
    ''' D:\TrfAnv, where Asignar_nombreCompleto reads the PLU name file.
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir, 1, 2) + "\TrfAnv"


    ''' <summary>
    ''' Stays False until Exhibe_grid completes a load, so picker changes made while Limite_Fechas
    ''' sets the bounds on the first load do not trigger extra reloads.
    ''' </summary>
    Dim bolFecha As Boolean = False


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region

    Private Sub frmAud_FecSup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' A missing or unreadable logo is ignored so the form still opens.
            PicLogo.Image = Image.FromFile(modPathImag & "\sierra1x.png")
        Catch ex As Exception
        End Try

        modStrFiltro = ""
        modStrSort = ""
        modstrFactura = ""


        ' Limite_Fechas must set the picker bounds and values before Exhibe_grid reads them to
        ' query the range.
        Call Inicializar_campos()
        Call Exhibe_grid()

        Call Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Highlights the whole current row on click or double click; CurrentRowIndex is -1 when the
    ''' grid has no current row.
    ''' </summary>
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click
        If grdVenta.CurrentRowIndex <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub


    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Once bolFecha is True, resetting the picker bounds and values can raise
                ' ValueChanged and reload the grid on its own, and clearing a non-empty PLU box
                ' raises TextChanged, so the explicit reload below may repeat that work.
                Call Inicializar_campos()
                Call Exhibe_grid()
                Call Procesa_grid()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 4
                Try
                    ' Each button sets its own report number (31, 32 or 33) and shares the
                    ' current, possibly filtered view; the activity is recorded only if the dialog
                    ' returns without an exception.
                    modRep = 31
                    modDataView = davVenta
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Ventas por supercategoria resúmen"
                    Registra_seguridad()

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End Try
            Case 6
                Try
                    modRep = 32
                    modDataView = davVenta
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de ventas por supercategoria resúmen - Barras"
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End Try
            Case 8
                Try
                    modRep = 33
                    modDataView = davVenta
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de ventas por supercategoria resúmen - Pastel"
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End Try
        End Select

    End Sub


    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bolFecha = True Then
            Call Exhibe_grid()
            Call Procesa_grid()
        End If
    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bolFecha = True Then
            Call Exhibe_grid()
            Call Procesa_grid()
        End If
    End Sub
    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' Pads the code with spaces to five characters to match the fixed first field of each line
        ' in the name file, so 12 becomes "12   ".
        strNumPlu = txtPlu.Text.Trim() + StrDup(5 - Len(txtPlu.Text.Trim()), " ")
        ' Order matters: Procesa_grid clears lblDescripcion through Inicializa_Totales, so the
        ' name is written to the label only after the reload.
        Call Asignar_nombreCompleto()
        Call Exhibe_grid()
        Call Procesa_grid()
        lblDescripcion.Text = strNomPlu
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Call frmConsulta.ShowDialog()
        ' An empty modClave after the lookup dialog means nothing was picked.
        If modClave = "" Then
            txtPlu.Focus()
        Else
            ' Setting the text raises TextChanged, which reloads the grid; the lookup's
            ' description then replaces the one read from the name file.
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If
    End Sub
    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
        If grdVenta.CurrentRowIndex <> -1 Then
            grdVenta.Select(0)
        End If
    End Sub
    Private Sub Ejecuta_Proceso()

        If txtPlu.Text <> "" Then
            ' Prefix match: the text plus * is quoted by PreparaStr, so an entry of 12 that
            ' EscapaLike leaves unchanged gives (aPlu LIKE '12*').
            strFilPlu = "(aPlu LIKE " & PreparaStr(EscapaLike(txtPlu.Text) & "*") & ")"
            strFiltro = strFilPlu
            ' The same strFiltro is reused by Calcula_totales, so the totals cover exactly the
            ' rows the grid shows.
            If datVenta.Rows.Count <> 0 Then
                davVenta.RowFilter = strFiltro
            End If
        Else
            strFiltro = ""
        End If

        Call Inicializa_Totales()
        Call Calcula_totales()
        Call Exhibe_Totales()
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub
    Private Sub Calcula_totales()

        Call Inicializa_tot()
        ' Count of rows in the filtered view, shown in lblDias.
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then
            Try
                ' When no row matches, SUM returns DBNull, the conversion to Decimal throws, and
                ' the empty Catch leaves the totals at the zeros set by Inicializa_tot.
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(aPrp)", strFiltro)
                decTot(6) = datVenta.Compute("SUM(aCai)", strFiltro)
                decTot(7) = datVenta.Compute("SUM(aCau)", strFiltro)
                decTot(8) = datVenta.Compute("SUM(aCar)", strFiltro)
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

        If decTot(4) <> 0 Then
            ' The aTot total divided by the aCan quantity, e.g. 1,500.00 over 60 shows 25.00; with
            ' zero quantity the label stays blank from Inicializa_Totales.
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

        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            ' The stored procedure receives both dates as eight-digit yyyyMMdd text with the time
            ' part dropped.
            strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString

            modFechaIni = strFechaIni
            modFechaFin = strFechaFin

            strVenta = "EXEC sp_AnvFecSup @FechaIni, @FechaFin"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaIni", strFechaIni)
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaFin", strFechaFin)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            ' A new table and its default view replace the previous ones on each load, so any
            ' earlier RowFilter is gone and Procesa_grid reapplies the PLU filter.
            datVenta = dasVenta.Tables("tblVenta")


            If Not (dasVenta Is Nothing) Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
                If grdVenta.CurrentRowIndex <> -1 Then
                    grdVenta.Select(0)
                End If
                ' From here on, picker changes reload the data.
                bolFecha = True
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            ' The connection is closed even when the query fails.
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try


    End Sub
    Private Sub Inicializar_campos()
        txtPlu.Text = ""
        lblDescripcion.Text = ""
        Call Limite_Fechas()
    End Sub
    Private Sub Limite_Fechas()

        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()

            '------- obtener fecha minima 
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New System.Data.SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' An empty AnvVtaTot yields DBNull, which fails conversion to Date, so that bound
                ' falls back to today.
                datFecha1 = cmdAnv.ExecuteScalar()
            Catch ex As Exception
                datFecha1 = Today
            End Try
            '------- obtener fecha máxima
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New System.Data.SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar()
            Catch ex As Exception
                datFecha2 = Today
            End Try

            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            ' The starting range covers every recorded date, from the first to the last.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString


        Catch ex As Exception
        Finally
            ' Any failure while setting the bounds is swallowed by the outer Catch; the pickers
            ' keep whatever values were already applied.
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try

    End Sub
    Private Sub Inicializa_tot()

        ' Zeroing before each recomputation keeps a failed Compute from leaving totals from the
        ' previous filter.
        For intI = 1 To intMax
            decTot(intI) = 0
        Next intI
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the SQL word NULL; otherwise apostrophes are doubled and the
        ' trimmed value quoted, so AB'C becomes 'AB''C'. Ejecuta_Proceso always passes text ending
        ' in *, so it never gets NULL.
        If strValor.Trim() = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim() & "'"
        End If

    End Function
    Private Sub Asignar_nombreCompleto()

        strNomPlu = ""

        Try
            ' Each line holds the code in its first five characters and the name in characters 20
            ' through 43.
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)


            Do While Not EOF(5)
                strLineaAsc = LineInput(5)
                strPlux = Mid(strLineaAsc, 1, 5)
                ' The first matching line with a non-blank name wins; a match with a blank name
                ' keeps the scan going, and no match leaves strNomPlu empty.
                If strPlux = strNumPlu Then
                    If Mid(strLineaAsc, 20, 24).Trim() <> "" Then
                        strNomPlu = Mid(strLineaAsc, 20, 24).Trim()
                        FileClose(5)
                        Exit Sub
                    End If
                End If
                intLinea = intLinea + 1
            Loop
        Catch ex As Exception
            ' If the file cannot be read, the error is shown, the description stays empty, and the
            ' caller still reloads the grid.
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            FileClose(5)
        End Try

    End Sub

End Class
