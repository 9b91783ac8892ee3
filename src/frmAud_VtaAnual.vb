' Shows one report type's yearly figures month by month, with a grand total for the year. Choosing
' an entry in cmbVta sets the report code and title in module variables. It then queries vwAnual
' for that code into datVenta and davVenta, binds the view to grdVenta and sums columns a01 to a12
' into decTot and decAnual for the labels. The calls must run in that order, because the query
' reads modRepP and the sums read the table it filled. The print button passes the same view to
' the report form through module variables and then logs the action.
Partial Public Class frmAud_VtaAnual

    Private frmImp As New frmAud_ImpReportes
    Private cnnBDANV As New SqlClient.SqlConnection
    Private cnnBDAnvfac As New SqlClient.SqlConnection
    Private dapVenta As New SqlClient.SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlClient.SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable
    ''' <summary>
    ''' Passed as the row filter to DataTable.Compute; while it is Nothing or empty every row of
    ''' datVenta is summed.
    ''' </summary>
    Private strFiltro As String
    Private intI, intJ As Integer
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String
    ''' <summary>
    ''' Holds 13 elements, 0 to 12; only 1 to 12 (January to December) are filled and read.
    ''' </summary>
    Private decTot(12) As Decimal
    ''' <summary>
    ''' Upper bound for the reset loop in Inicializa_tot; it must match the highest month index used
    ''' in decTot.
    ''' </summary>
    Private intMax As Integer = 12
    Private decAnual As Decimal
    Private ctrStrTot(14) As String
    Private strFilFecha, strFilLoc, strFilTipo As String
    Private strImpIni, strImpFin, strFacIni, strFacFin, strLoc As String


    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private Sub frmAud_VtaAnual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'levanta imagen
        Try
            PicLogo.Image = Image.FromFile(modPathImag & "\sierra1x.png")
        Catch ex As Exception
        End Try

        ' Clears the shared filter, sort and invoice values so that values left by another form do
        ' not carry over.
        modStrFiltro = ""
        modStrSort = ""
        modstrFactura = ""
        ' Changing the index from -1 to 0 raises cmbVta_SelectedIndexChanged, so the first report
        ' is loaded as soon as the form opens.
        cmbVta.SelectedIndex = 0
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click
        If grdVenta.CurrentRowIndex <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If


    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim nButton As Integer = tbaPrincipal.Buttons.IndexOf(e.Button)

        ' Evalúa cual botón fue presionado 
        Select Case nButton
            ' Only the third toolbar button is handled. Logging runs after the report dialog
            ' closes and is skipped if showing the dialog throws.
            Case 2 ' imprime venta
                Try
                    modRep = 3
                    modDataView = davVenta
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Anual - " & modTitRep
                    Registra_seguridad()
                Catch ex2 As Exception
                    MessageBox.Show(ex2.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
    End Sub

    Private Sub cmbVta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVta.SelectedIndexChanged
        ' Asigna_CmbVta must run first, because Exhibe_grid builds its query parameter from the
        ' modRepP value it sets.
        Asigna_CmbVta()
        Exhibe_grid()
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        ' exhibe grid
        grdVenta.DataSource = davVenta
        If grdVenta.CurrentRowIndex <> -1 Then
            grdVenta.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        decAnual = 0
        ' An Integer compared with Nothing compares with 0, so this block is skipped when the
        ' query returned no rows. The months then keep the zeros set by Inicializa_tot and the
        ' labels show 0.00.
        intJ = Val(davVenta.Count.ToString)

        If datVenta.Rows.Count <> Nothing Then
            Try
                ' A sum over no rows, or over only null values, is DBNull; Suma_Mes returns zero
                ' for that month.
                decTot(1) = Suma_Mes("a01")
                decTot(2) = Suma_Mes("a02")
                decTot(3) = Suma_Mes("a03")
                decTot(4) = Suma_Mes("a04")
                decTot(5) = Suma_Mes("a05")
                decTot(6) = Suma_Mes("a06")
                decTot(7) = Suma_Mes("a07")
                decTot(8) = Suma_Mes("a08")
                decTot(9) = Suma_Mes("a09")
                decTot(10) = Suma_Mes("a10")
                decTot(11) = Suma_Mes("a11")
                decTot(12) = Suma_Mes("a12")

                ' The yearly total is the sum of the twelve month totals. If any Suma_Mes call
                ' throws, the catch keeps whatever totals were set before the failure.
                For intI = 1 To 12
                    decAnual += decTot(intI)
                Next

            Catch ex2 As Exception
            End Try
        End If
    End Sub

    Private Sub Exhibe_Totales()
        ' The format gives two decimals and group separators, e.g. 1234.5 shows as 1,234.50 under
        ' a culture that uses commas and points.
        lbl01.Text = Format(decTot(1), "#,##0.00").ToString
        lbl02.Text = Format(decTot(2), "#,##0.00").ToString
        lbl03.Text = Format(decTot(3), "#,##0.00").ToString
        lbl04.Text = Format(decTot(4), "#,##0.00").ToString
        lbl05.Text = Format(decTot(5), "#,##0.00").ToString
        lbl06.Text = Format(decTot(6), "#,##0.00").ToString
        lbl07.Text = Format(decTot(7), "#,##0.00").ToString
        lbl08.Text = Format(decTot(8), "#,##0.00").ToString
        lbl09.Text = Format(decTot(9), "#,##0.00").ToString
        lbl10.Text = Format(decTot(10), "#,##0.00").ToString
        lbl11.Text = Format(decTot(11), "#,##0.00").ToString
        lbl12.Text = Format(decTot(12), "#,##0.00").ToString
        lblAnual.Text = Format(decAnual, "#,##0.00").ToString
    End Sub

    Private Sub Inicializa_Totales()
        ' Blanks the labels first, so that if computing the totals fails no figures from the
        ' previously selected report stay on screen.
        lbl01.Text = ""
        lbl02.Text = ""
        lbl03.Text = ""
        lbl04.Text = ""
        lbl05.Text = ""
        lbl06.Text = ""
        lbl07.Text = ""
        lbl08.Text = ""
        lbl09.Text = ""
        lbl10.Text = ""
        lbl11.Text = ""
        lbl12.Text = ""
        lblAnual.Text = ""
    End Sub

    ' exhibe datos en el grid
    Private Sub Exhibe_grid()
        Try
            ' declara conexión
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            ' The value is passed as a parameter. When modRepP is blank it is sent as DBNull, and
            ' under SQL Server's default settings aRep = NULL matches no rows.
            strVenta = "SELECT * FROM vwAnual WHERE aRep = @aRep"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            If Trim(modRepP) = "" Then
                dapVenta.SelectCommand.Parameters.AddWithValue("@aRep", DBNull.Value)
            Else
                dapVenta.SelectCommand.Parameters.AddWithValue("@aRep", Trim(modRepP))
            End If
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "grdVenta")

            ' Talbla default
            datVenta = dasVenta.Tables("grdVenta")

            If Not dasVenta Is Nothing Then

                ' crea un vista de tabla por default
                davVenta = New DataView
                ' The grid, Suma_Mes (through datVenta) and the print form all read this same
                ' table, so they stay consistent after each reload.
                davVenta = dasVenta.Tables("grdVenta").DefaultView
                ' exhibe grid
                grdVenta.DataSource = davVenta

                If grdVenta.CurrentRowIndex <> -1 Then
                    grdVenta.Select(0)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and on failure, so the connection is always closed and each report
            ' change opens a fresh one.
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Asigna_CmbVta()

        ' Maps the combo position to the report code used in the query. An index outside 0 to 5
        ' leaves the previous code and title unchanged.
        Select Case cmbVta.SelectedIndex

            Case 0
                modRepP = "01"
                modTitRep = "Ventas Netas"

            Case 1
                modRepP = "02"
                modTitRep = "Iva"

            Case 2
                modRepP = "03"
                modTitRep = "Ventas Brutas"

            Case 3
                modRepP = "06"
                modTitRep = "Cancelaciones"

            Case 4
                modRepP = "09"
                modTitRep = "Cortesias y Descuentos"

            Case 5
                modRepP = "14"
                modTitRep = "Propina"
        End Select

        lblTitRep.Text = modTitRep

    End Sub

    ' Inicializa acumuladores de totales 
    Private Sub Inicializa_tot()

        ' Resets months 1 to intMax; index 0 is never touched.
        For intI = 1 To intMax
            decTot(intI) = 0
        Next

    End Sub

    Private Function Suma_Mes(ByVal strCol As String) As Decimal
        ' strCol is inserted into the expression text, e.g. "a03" gives SUM(a03) over the rows
        ' that strFiltro selects.
        Dim objSuma As Object = datVenta.Compute("SUM(" & strCol & ")", strFiltro)
        If objSuma Is DBNull.Value Then
            Return 0
        End If
        Return Convert.ToDecimal(objSuma)
    End Function

    ''' <summary>
    ''' Builds a quoted SQL literal, e.g. " O'Neil " becomes 'O''Neil'. A blank or all-space value
    ''' returns the unquoted word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        ' si es vacío regresa null
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        'Reemplaza caracteres de comillas simples por dos comillas simples
        strValor = Replace(strValor, "'", "''")

        ' Define si se cargan apóstrofes al inicio y final de la cadena de texto
        PreparaStr = "'" & strValor.Trim & "'"

    End Function


End Class
