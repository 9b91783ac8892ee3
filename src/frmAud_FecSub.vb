Imports System.Data.SqlClient

Public Class frmAud_FecSub
    Inherits System.Windows.Forms.Form

    Dim frmImp As New frmAud_ImpReportes
    Dim cnnBDANV As New SqlConnection
    Dim cnnBDAnvFactura As New SqlConnection
    Dim frmConsulta As New frmAud_ConsultarSub
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim datVenta As New DataTable
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim cnnBDAnvFec As New SqlConnection
    Dim cmdAnv As SqlCommand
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
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\" & "TrfAnv"
    Dim bolFecha As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Load runs the same sequence as the Consultar button: it widens the date pickers to the
    ''' stored range, queries that range, then filters, totals and binds the grid.
    ''' </summary>
    Private Sub frmAud_FecSub_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Logotipo 
        Try
            ' A missing or unreadable logo file is ignored, and the form opens without the
            ' picture.
            PicLogo.Image = Image.FromFile(modPathImag & "\" & "sierra1x.png")
        Catch ex As Exception
        End Try

        'Limpiar filtro
        modStrFiltro = ""
        ' These shared module values are reset so that this screen starts with no filter, sort or
        ' invoice selection left from another use.
        modStrSort = ""
        modstrFactura = ""

        'Inicializa forma
        Inicializar_campos()

        'Exhibe datagrid
        Exhibe_grid()

        Procesa_grid()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Both click and double click highlight the whole current row, so the selection is visible as
    ''' a row rather than a single cell.
    ''' </summary>
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick

        'Posiciona el row selector
        If grdVenta.CurrentRowIndex <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The action is picked by the button's position in the toolbar's collection; positions
        ' other than 2, 4, 6 and 8 do nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 'Consultar
                Cursor.Current = Cursors.WaitCursor
                ' Consultar clears the code filter and resets both pickers to the full stored date
                ' span before reloading.
                Inicializar_campos()
                Exhibe_grid()
                Procesa_grid()
                Cursor.Current = Cursors.Default

            Case 4 'Imprimir

                'Graba la actividad en el archivo de registro
                Try
                    ' Each print case passes the current filtered view and a report number through
                    ' shared module fields, shows the print dialog, then records the activity.
                    ' Only this case reports errors; the two chart cases ignore them.
                    modRep = 37
                    modDataView = davVenta
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Ventas por subcategoria resúmen"
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 6 'Imprimir-Barras

                'Graba la actividad en el archivo de registro
                Try
                    modRep = 38
                    modDataView = davVenta
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de ventas por subcategoria resúmen - Barras"
                    Registra_seguridad()
                Catch ex As Exception
                End Try

            Case 8 'Imprimir-Pastel

                'Graba la actividad en el archivo de registro
                Try
                    modRep = 39
                    modDataView = davVenta
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de ventas por subcategoria resúmen - Pastel"
                    Registra_seguridad()
                Catch ex As Exception
                End Try

        End Select

    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        ' bolFecha stays false until the first successful query. This keeps the picker changes
        ' made by Limite_Fechas during Load from starting a query early. Once it is true it stays
        ' true, so later date resets also query again.
        If bolFecha Then 'Solo con esta variable 
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bolFecha Then 'Solo con esta variable
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        'Pluxx
        strNumPlu = txtPlu.Text.Trim + StrDup(5 - Len(txtPlu.Text.Trim), " ")
        ' The description label is set last, because Ejecuta_Proceso clears lblDescripcion through
        ' Inicializa_Totales.
        Asignar_nombreCompleto()
        Exhibe_grid()
        Procesa_grid()
        lblDescripcion.Text = strNomPlu
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' When the lookup dialog returns a code, assigning it to txtPlu fires TextChanged, which
        ' queries again. The dialog's name then replaces the one read from the CSV.
        frmConsulta.ShowDialog()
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

        'Posiciona el row selector
        If grdVenta.CurrentRowIndex <> -1 Then
            grdVenta.Select(0)
        End If

    End Sub

    Private Sub Ejecuta_Proceso()


        'Actualiza el filtro
        If txtPlu.Text <> "" Then
            ' The typed text becomes a prefix match using the DataView wildcard; for example "12"
            ' gives (aPlu LIKE '12*'). The same strFiltro string is later passed to Compute, so
            ' the grid rows and the totals use one condition. An empty string there means all
            ' rows.
            strFilPlu = "(aPlu LIKE " & PreparaStr(EscapaLike(txtPlu.Text) & "*") & ")"
            strFiltro = strFilPlu
            If datVenta.Rows.Count <> 0 Then
                davVenta.RowFilter = strFiltro
            End If
        Else
            strFiltro = ""
        End If

        'Inicializa los totales
        Inicializa_Totales()

        'Calcula los totales
        Calcula_totales()

        'Exhibe Totales
        Exhibe_Totales()

        'Obtiene las fechas a reportar
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)


    End Sub

    Private Sub Calcula_totales()

        ' All sums are zeroed first, so an empty result shows zeros instead of values from the
        ' previous query.
        Inicializa_tot()

        'Obtiene totales y contadores
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then
            Try
                'Totales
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
        'Exhibe los totales
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = Format(decTot(4), "##0").ToString
        ' The average is divided only when the count is non-zero; for example 1,500.00 over 300
        ' gives 5.00. Otherwise the label stays blank from Inicializa_Totales.
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If
        lblCancImp.Text = Format(decTot(6), "#,##0.00").ToString
        lblCancPlus.Text = Format(decTot(7), "##0").ToString
        lblCancRegs.Text = Format(decTot(8), "##0").ToString


    End Sub

    Private Sub Inicializa_Totales()

        'Limpia los totales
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

        'Conecta con la base de datos NV
        'Actualiza el datagrid principal 


        Try
            ' The connection string is set on every call, because the Finally block disposes the
            ' connection each time.
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            'Quita la hora
            strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString

            modFechaIni = strFechaIni
            modFechaFin = strFechaFin

            'Crea el query 
            strVenta = "sp_AnvFecSub " & PreparaStr(strFechaIni) & "," & PreparaStr(strFechaFin)
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)

            'Llena el dataset
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")

            'Pasa a datatable
            datVenta = dasVenta.Tables("tblVenta")

            If Not dasVenta Is Nothing Then

                'Crea la vista
                davVenta = New DataView()
                ' The view is the new table's DefaultView, so the RowFilter that Ejecuta_Proceso
                ' sets later acts on the rows bound to the grid.
                davVenta = dasVenta.Tables("tblVenta").DefaultView


                'Asigna el datagrid
                grdVenta.DataSource = davVenta


                'Posiciona el row selector
                If grdVenta.CurrentRowIndex <> -1 Then
                    grdVenta.Select(0)
                End If

                ' This flag is set only after a query succeeds, which enables the date-change
                ' handlers.
                bolFecha = True

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' The adapter, dataset and connection are released on every path, whether the query
            ' worked or failed.
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_campos()
        'Inicializa los campos de los filtros
        txtPlu.Text = ""
        lblDescripcion.Text = ""

        Limite_Fechas()

    End Sub

    Private Sub Limite_Fechas()

        'Conecta con la base de datos
        Try

            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()


            'Despliega fechas
            'Obtiene Mínimo
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)

            Try
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try

            'Obtiene Máximo
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)

            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try

            'Mínimo y máximo
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            'Fecha mínima y máxima
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try

    End Sub

    Private Sub Inicializa_tot()

        'Inicializa los totalizadores
        For intI = 1 To intMax
            decTot(intI) = 0
        Next

    End Sub

    ''' <summary>
    ''' PreparaStr turns a blank or all-space value into the unquoted word NULL. Otherwise it
    ''' doubles each apostrophe, trims, and wraps the result in quotes; for example " O'Neil "
    ''' becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        'Devuelve la cadena preparada para usarse en un query sql
        '1) Reemplaza apostrofe sencillo por doble
        '2) Elimina blancos al inicio y final
        '3) Encierra entre apostrofes
        '4) Regresa la palabra NULL si la longitud es cero

        'Verifica si está vacío
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If

        'Reemplaza apostrofe sencillo por doble
        strValor = Replace(strValor, "'", "''")

        'Limpia espacios y pone apostrofes
        PreparaStr = "'" & strValor.Trim & "'"

    End Function

    ''' <summary>
    ''' Asignar_nombreCompleto reads the CSV line by line through file number 5. It stops at the
    ''' first line whose first five characters equal strNumPlu and whose 24 characters starting at
    ''' position 20 are not blank. If no line matches, strNomPlu stays empty.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        Try
            'Asigna Nombre
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input, OpenAccess.Default, OpenShare.Default)

            Do While Not EOF(5)
                strLineaAsc = LineInput(5)
                strPlux = Mid(strLineaAsc, 1, 5)
                If strPlux = strNumPlu Then
                    If Not Mid(strLineaAsc, 20, 24).Trim = "" Then
                        strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                        FileClose(5)
                        Exit Sub
                    End If
                End If
                intLinea += 1
            Loop
        Catch ex As Exception
            ' A missing or unreadable CSV shows the error message, and the description stays
            ' empty.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(5)
        End Try
    End Sub


End Class
