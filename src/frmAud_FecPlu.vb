' Shows PLU sales summed over a date range from the sales database, filtered by type and PLU
' prefix, with totals, printable reports and charts. When the operations database answers, it also
' works out a recipe cost and margin for each PLU. Load and the refresh button run
' Inicializar_campos, then Exhibe_grid (query into davVenta, after which Cargar_Tipo gives each
' row a type), then Procesa_grid (row filter, totals, rebinding the grid). Calcular_Costo walks
' the visible rows, calling Leer_Rec and Calcular_CostoUnitarioReceta (which uses claseCostoBasico
' and Leer_decFr), and writes the cost columns back into the same rows. State is shared through
' class fields and module globals such as modstrcnnBDOpe, modRep and modDataView, and toolbar
' button 10's Enabled flag marks rows whose costs are not yet computed.
Imports System.Data.SqlClient
Imports System.Management
Public Class frmAud_FecPlu

    ''' <summary>
    ''' One report dialog instance is reused for every report and chart; before each ShowDialog the
    ''' toolbar handler sets modRep, modDataView and the title globals.
    ''' </summary>
    Dim frmImp As New frmAud_ImpReportes
    ''' <summary>
    ''' For each basic ingredient, Calcular_CostoUnitarioReceta sets ClaveBasico, calls
    ''' Calcular_CostoBasico and reads CostoBasico from this one instance.
    ''' </summary>
    Dim claCtoBas As New claseCostoBasico
    ''' <summary>
    ''' cnnBDANV serves the sales queries in Exhibe_grid; the BDOpe connections below are opened
    ''' together by Calcular_Costo, and each lookup method uses its own one.
    ''' </summary>
    Private cnnBDANV As New SqlConnection
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpePrm As New SqlConnection
    Private cnnBDOpeRec As New SqlConnection
    Private cnnBDOpeBas As New SqlConnection
    Private cnnBDOpeCdxPru As New SqlConnection
    Private cnnBDAnvfac As New SqlConnection
    Dim frmConsulta As New frmAud_ConsultarPlus

    'receta
    Private dapRec As New SqlDataAdapter
    Private dasRec As New DataSet
    Private darRec As SqlDataReader
    Private cmdRec As New SqlCommand
    Private strRec As String
    Private davRec As New DataView
    Private datRec As New DataTable

    'parámetros
    Private dapPrm As New SqlDataAdapter
    Private dasPrm As New DataSet
    Private darPrm As SqlDataReader
    Private cmdPrm As New SqlCommand
    Private strPrm As String
    Private davPrm As New DataView
    Private datPrm As New DataTable

    'básicos
    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable

    'costeo de platillos de prueba
    Private dapCdxPru As New SqlDataAdapter
    Private dasCdxPru As New DataSet
    Private darCdxPru As SqlDataReader
    Private cmdCdxPru As New SqlCommand
    Private strCdxPru As String
    Private davCdxPru As New DataView
    Private datCdxPru As New DataTable

    'Ventas
    Private dapVenta As New SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable
    ''' <summary>
    ''' Used only by Limite_Fechas to read the first and last sales dates.
    ''' </summary>
    Private cnnBDAnvFec As New SqlConnection
    Private cmdAnv As New SqlCommand
    Private strAnv As String
    ''' <summary>
    ''' Bounds of the available sales data; both fall back to Today when their query fails.
    ''' </summary>
    Private datFecha1, datFecha2 As Date
    ''' <summary>
    ''' The same filter string feeds davVenta.RowFilter and every DataTable.Compute call, so the
    ''' totals always describe exactly the rows in the grid.
    ''' </summary>
    Dim strFiltro As String
    Dim intI, intJ, intMax As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    Dim strFechaIni, strFechaFin, strFecha, strFilLoc, strImpIni, strImpFin, strFacIni, strFacFin As String
    Dim strFilFecha, strFilTipo, strFilPlu As String
    Dim dr1, dr2 As DataRow
    ''' <summary>
    ''' Slots 1 to 8 hold the sums of aImp, aIva, aTot, aCan, aPrp, aCai, aCau and aCar; slot 0 is
    ''' never used.
    ''' </summary>
    Dim decTot(8) As Decimal
    ''' <summary>
    ''' Upper bound for the reset loop in Inicializa_tot.
    ''' </summary>
    Dim intMaxSup As Integer = 8
    Dim intLinea As Integer
    Dim intTip, intCve As Integer
    Dim strLoc, strMsg, strTip, strLineaAsc, strPlux, strNomPlu, strNumPlu, strClave, strClaveBas As String
    Dim decCtoRec, decPde, decCtoBas, decFr, decPre, decCto, decCtoEqu, decManInt, decUsoHer, decCtoInd, decCtoUni As Decimal
    Dim decCtoMap, decCtoMao, decPmi, decCtoDir As Decimal
    Dim decCan, decVta, decExt, decIde, decRea As Decimal
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Takes the drive of the current directory, so a current directory on drive C: gives C:\TrfAnv
    ''' as the folder of the PLU catalogue.
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) + "\TrfAnv"
    ''' <summary>
    ''' Stays False until the first successful grid load, so date changes made by Limite_Fechas
    ''' during the first load don't trigger a reload.
    ''' </summary>
    Dim bolFecha As Boolean = False
    ''' <summary>
    ''' Key of the single OpePrm row that Leer_Parametros reads.
    ''' </summary>
    Dim strClavePrm As String = "0001"
    ''' <summary>
    ''' True while the controls are being reset, so their change handlers skip reloading the grid.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' Chooses between the full query with cost columns and the reduced query in Exhibe_grid.
    ''' </summary>
    Dim BolCnxOpe As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmAud_FecPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A missing or unreadable logo is ignored and the form opens without it.
            PicLogo.Image = Image.FromFile(modPathImag + "\sierra1x.png")
        Catch ex As System.Exception
        End Try

        modStrFiltro = ""
        modStrSort = ""
        modstrFactura = ""
        ' The operations database name has the form BDOpe_<license key>_<year>, so each license
        ' and year has its own database.
        modstrBDOpe = "BDOpe_" + modClaveLicencia + "_" + modAno
        ' With pooling off, each Close really ends the server connection instead of returning it
        ' to a pool.
        modstrcnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDOpe + ";POOLING=FALSE"
        ' Setting True here and False further down guarantees that CheckedChanged fires on the way
        ' to False, which hides fraRes and disables button 10 whatever the designer value was.
        chkCto.Checked = True

        'Verificamos si hay conexión con el servidor principal para imprimir la información costeada
        If PruebaConexion_BDOpe() <> "" Then
            ' A non-empty result is the error message of a failed open; without the operations
            ' server, costing cannot be chosen and the grid uses the reduced query.
            chkCto.Enabled = False
            BolCnxOpe = False
        Else
            chkCto.Enabled = True
            BolCnxOpe = True
            ' Parameters are read only when the server answered; they fill module globals used
            ' later by the cost calculation.
            Leer_Parametros()
        End If
        chkCto.Checked = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        bLoad = True
        ' bLoad is True around this call, so resetting the PLU box and the type combo doesn't
        ' reload the grid; the load happens once below.
        Inicializar_campos()
        bLoad = False
        Exhibe_grid()
        Procesa_grid()
    End Sub
    ''' <summary>
    ''' Selecting the current row highlights the whole row after a click or double click.
    ''' </summary>
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click
        If grdVenta.CurrentRowIndex <> -1 Then grdVenta.Select(grdVenta.CurrentRowIndex)
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Toolbar positions: 2 refreshes, 4 prints the report, 6 and 8 show the bar and pie
        ' charts, 10 computes costs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Unlike Load, bLoad is False here, so each control reset that changes a value can
                ' trigger its own reload before the explicit one that follows.
                Inicializar_campos()
                Exhibe_grid()
                Procesa_grid()
                ' A fresh load has zeros in every cost column, so Calcular is enabled again (with C
                ' ticked, as the type, code and date handlers do) until costs are computed.
                tbaPrincipal.Buttons.Item(10).Enabled = chkCto.Checked
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 4
                Try
                    modRep = 7
                    modDataView = davVenta
                    modFechas = "Ventas Del " + modFec1 + " al " + modFec2 + "  -  " & cmbTipo.SelectedItem
                    ' Printing with costs on first fills the cost columns if button 10 shows they
                    ' are still empty, then disables it so the next print doesn't recompute.
                    If chkCto.Checked = True AndAlso tbaPrincipal.Buttons(10).Enabled = True Then
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        Calcular_Costo()
                        tbaPrincipal.Buttons.Item(10).Enabled = False
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    End If
                    ' The report code depends on the grouping level and the two check boxes; for
                    ' example categories with costs on and summary checked give 34, with costs off
                    ' they give 45.
                    Select Case cmbCat.SelectedIndex
                        Case 0
                            modTit = "SUPERCATEGORIAS"
                            strMsg = "Ventas Supercategoria-plu resúmen"
                            If chkCto.Checked = False Then
                                modRep = 43
                            ElseIf chkRes.Checked = True Then
                                modRep = 31
                            Else
                                modRep = 44
                            End If
                            frmImp.ShowDialog()
                        Case 1
                            modTit = "CATEGORIAS"
                            strMsg = "Ventas Categoria-plu resúmen"
                            If chkCto.Checked = False Then
                                modRep = 45
                            ElseIf chkRes.Checked = True Then
                                modRep = 34
                            Else
                                modRep = 46
                            End If
                            frmImp.ShowDialog()
                        Case 2
                            modTit = "SUBCATEGORIAS"
                            strMsg = "Ventas Subcategoria-plu resúmen"
                            If chkCto.Checked = False Then
                                modRep = 47
                            ElseIf chkRes.Checked = True Then
                                modRep = 37
                            Else
                                modRep = 48
                            End If
                            frmImp.ShowDialog()
                        Case 3
                            modTit = "PLUS"
                            strMsg = "Ventas por plu resúmen"
                            If chkCto.Checked = False Then
                                modRep = 40
                            Else
                                modRep = 49
                            End If
                            frmImp.ShowDialog()
                    End Select
                    ' After the dialog closes, the action is passed to Registra_seguridad with
                    ' type "R" and a description built from strMsg.
                    strTipo = "R"
                    strActividad = "Reporte: " + strMsg
                    Registra_seguridad()
                Catch ex As Exception
                End Try
            Case 6
                Try
                    ' The chart reports use the same view as the grid, so they show the currently
                    ' filtered rows.
                    modRep = 41
                    modDataView = davVenta
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de ventas por plu resúmen - Barras"
                    Registra_seguridad()
                Catch ex As Exception
                End Try
            Case 8
                Try
                    modRep = 42
                    modDataView = davVenta
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de ventas por plu resúmen - Pastel"
                    Registra_seguridad()
                Catch ex As Exception
                End Try
            Case 10
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Computes costs for the visible rows and disables the button until the data is
                ' reloaded or the filters change.
                Calcular_Costo()
                tbaPrincipal.Buttons.Item(10).Enabled = False
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Select
    End Sub

    Private Sub chkCto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCto.CheckedChanged
        ' The summary option frame and the Calcular button only make sense when costs are wanted.
        If chkCto.Checked = False Then
            fraRes.Visible = False
            tbaPrincipal.Buttons(10).Enabled = False
        Else
            fraRes.Visible = True
            tbaPrincipal.Buttons(10).Enabled = True
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        ' Reloads only after the first grid load and outside initialisation; new data has zero
        ' costs, so Calcular is enabled again when costs are on.
        If bolFecha = True Then
            If bLoad = False Then
                Exhibe_grid()
                Procesa_grid()
            End If
            If chkCto.Checked = True Then
                tbaPrincipal.Buttons(10).Enabled = True
            Else
                tbaPrincipal.Buttons(10).Enabled = False
            End If
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bolFecha = True Then
            If bLoad = False Then
                Exhibe_grid()
                Procesa_grid()
            End If
            If chkCto.Checked = True Then
                tbaPrincipal.Buttons(10).Enabled = True
            Else
                tbaPrincipal.Buttons(10).Enabled = False
            End If
        End If
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        If bLoad = False Then
            Exhibe_grid()
            Procesa_grid()
        End If
        ' Any change of type shows rows whose costs may not be computed yet, so Calcular follows
        ' the costs check box.
        tbaPrincipal.Buttons(10).Enabled = chkCto.Checked
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' Pads the PLU to five characters to match the first five columns of the catalogue lines,
        ' so "12" becomes "12   ".
        strNumPlu = txtPlu.Text.Trim() + StrDup(5 - Len(txtPlu.Text.Trim()), " ")
        Asignar_nombreCompleto()
        If bLoad = False Then
            Exhibe_grid()
            Procesa_grid()
        End If
        If chkCto.Checked = True Then
            tbaPrincipal.Buttons(10).Enabled = True
        Else
            tbaPrincipal.Buttons(10).Enabled = False
        End If
        ' The name found in the catalogue, or empty when no line matched.
        lblDescripcion.Text = strNomPlu
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' The lookup dialog reports its choice through modClave and modNol; an empty modClave
        ' means nothing was picked.
        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
        Else
            ' Setting the text runs txtPlu_TextChanged at once, reloading the grid and setting the
            ' label; the next line then overwrites the label with the dialog's name.
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If
    End Sub

    Private Sub Calcular_Costo()
        ' With no visible rows nothing is opened and nothing changes.
        If davVenta.Count > 0 Then
            intMax = davVenta.Count
            Parametros_ProgressBar()
            'Conexión a la base de datos de Operación Principal en el servidor
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            ' All four connections must be open before the loop, because Leer_Rec,
            ' Calcular_CostoUnitarioReceta and Leer_decFr use them without opening them.
            cnnBDOpe.Open()
            cnnBDOpeCdxPru.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxPru.Open()
            cnnBDOpeRec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeRec.Open()
            cnnBDOpeBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeBas.Open()

            ' The rows shown (filter and sort of the view) are taken first; writing the costs can re-sort the view.
            Dim drVista(davVenta.Count - 1) As DataRow
            For intI = 0 To davVenta.Count - 1 : drVista(intI) = davVenta(intI).Row : Next
            For intI = 0 To davVenta.Count - 1
                PBar1.PerformStep()
                Try
                    ' Rows come from the snapshot, so the loop still visits each originally
                    ' visible row once even if writing aCto or aExt moves it within the view.
                    dr1 = drVista(intI)
                    ' A failure in one row's calculation is swallowed here, leaving that row's
                    ' later columns as they were, and the loop goes on with the next row.
                    Try
                        strClave = dr1("aPlu")
                        decCan = dr1("aCan")
                        decVta = dr1("aImp")
                        ' Recipe keys are the PLU with a leading "5", so PLU 12345 is looked up as
                        ' 512345.
                        strClave = "5" + strClave
                        Leer_Rec()
                        Calcular_CostoUnitarioReceta()
                        ' Example: 10 units sold for 500 with a recipe cost of 20 give aExt 200
                        ' and aUti 300.
                        dr1("aCto") = decCtoRec                                         'costo unitario
                        decExt = decCan * decCtoRec          'costo total
                        dr1("aExt") = decExt
                        dr1("aUti") = decVta - decExt
                        If decPre = 0 Then                                          'si no tiene definido precio de venta se obtiene
                            If decCan <> 0 Then                                     'del corte di
                                decPre = decVta / decCan
                            Else
                                decPre = 0
                            End If
                        End If
                        dr1("aPre") = decPre                                          'precio de venta
                        ' Continuing the example, a price of 0 in the recipe becomes 500 / 10 =
                        ' 50, so aDif is 30.
                        dr1("aDif") = decPre - decCtoRec                                'diferencia
                        If decPre <> 0 Then                  '% real
                            ' Real cost percentage: 20 / 50 * 100 = 40.
                            decRea = decCtoRec / decPre * 100
                        Else
                            decRea = 0
                        End If
                        ' Very large percentages, as with a tiny price, are stored as 999.
                        If decRea < 999 Then
                            dr1("aRea") = decRea
                        Else
                            dr1("aRea") = 999
                        End If
                        dr1("aIde") = decIde                '% ideal
                        ' aSta is 1 when the real cost percentage exceeds the ideal one, e.g. 40
                        ' against an ideal of 35, and 0 otherwise, including when they are equal.
                        If decRea > decIde Then
                            dr1("aSta") = 1
                        Else
                            dr1("aSta") = 0
                        End If
                    Catch ex1 As System.Exception
                    End Try
                Catch ex2 As System.Exception
                    MessageBox.Show(ex2.Message.ToString())
                End Try
            Next
            ' The connections are closed only after the loop; a row error doesn't stop it, so they
            ' are always reached unless the open calls above fail.
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
            cnnBDOpeCdxPru.Close()
            cnnBDOpeCdxPru.Dispose()
            cnnBDOpeRec.Close()
            cnnBDOpeRec.Dispose()
            cnnBDOpeBas.Close()
            cnnBDOpeBas.Dispose()
            PBar1.Visible = False
        End If
    End Sub

    Private Sub Cargar_Tipo()
        If davVenta.Count > 0 Then
            intMax = davVenta.Count
            Parametros_ProgressBar()
            ' Runs after each Exhibe_grid, before any row filter is set, so every row of the new
            ' table gets its type.
            For intI = 0 To davVenta.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasVenta.Tables("tblVenta").Rows(intI)
                    Try
                        ' The first digit of the PLU picks a position in modVecPrm whose character
                        ' is the type code; for PLU 21005 the second character is read, and "1"
                        ' gives "B". A first digit 0 or a non-digit throws and is swallowed, so
                        ' that row keeps "-".
                        intCve = Mid(modVecPrm, Mid(dr1("aPlu"), 1, 1), 1)
                        Select Case intCve
                            Case 0
                                dr1("aTip") = "A"
                            Case 1
                                dr1("aTip") = "B"
                            Case 2
                                dr1("aTip") = "O"
                            Case Else
                                dr1("aTip") = "A"
                        End Select
                    Catch ex1 As System.Exception
                    End Try
                Catch ex2 As System.Exception
                    MessageBox.Show(ex2.Message.ToString())
                End Try
            Next
            PBar1.Visible = False
        End If
    End Sub

    Private Sub Leer_Rec()
        ' A PLU without a recipe must not keep the previous PLU's price and ideal %.
        decPre = 0
        decIde = 0
        Try
            strRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = @Cve"
            ' Runs on cnnBDOpe, which Calcular_Costo has already opened; strClave must already
            ' hold the recipe key.
            cmdRec = New SqlCommand(strRec, cnnBDOpe)
            cmdRec.Parameters.AddWithValue("@Cve", ValorParametro(strClave))
            dapRec.SelectCommand = New SqlCommand(strRec, cnnBDOpe)
            darRec = cmdRec.ExecuteReader()
            If darRec.HasRows Then
                ' Only the first matching recipe row is read.
                If darRec.Read Then
                    Try
                        ' Columns are read by position, so price and ideal percentage depend on
                        ' the column order of OpeRec.
                        decPre = darRec.GetDecimal(11)                          'precio venta
                    Catch ex As System.Exception
                        decPre = 0
                    End Try
                    Try
                        decIde = darRec.GetDecimal(12)                         '% ideal
                    Catch ex As System.Exception
                        decIde = 0
                    End Try
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdRec.Dispose()
            dapRec.Dispose()
            ' The reader is closed in every case, so the connection is free for the next row's
            ' query.
            If darRec IsNot Nothing Then darRec.Close()
        End Try
    End Sub

    Private Sub Procesa_grid()
        ' Filters and totals are worked out before the grid is rebound, so grid and labels show
        ' the same rows.
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
        If grdVenta.CurrentRowIndex <> -1 Then grdVenta.Select(0)
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Combo positions 0, 1 and 2 mean types A, B and O; position 3 means all types and adds no
        ' type filter.
        intTip = cmbTipo.SelectedIndex
        Select Case intTip

            Case "0" : strTip = "A"
            Case "1" : strTip = "B"
            Case "2" : strTip = "O"
            Case Else : strTip = "O"
        End Select
        strFiltro = ""
        ' Example: type position 1 and PLU text "12" give the filter (aTip = 'B') AND (aPlu LIKE
        ' '12*'); an empty PLU box adds no PLU filter.
        strFilTipo = "(aTip = " + PreparaStr(strTip) + ")"
        strFilPlu = "(aPlu LIKE " + PreparaStr(EscapaLike(txtPlu.Text) + "*") + ")"
        If cmbTipo.SelectedIndex <> 3 Then
            If strFiltro = "" Then
                strFiltro = strFilTipo
            Else
                strFiltro = strFiltro + " AND " + strFilTipo
            End If
        End If
        If txtPlu.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPlu
            Else
                strFiltro = strFiltro + " AND " + strFilPlu
            End If
        End If
        ' An empty table gets no filter; the totals below are then left at zero.
        If datVenta.Rows.Count <> 0 Then davVenta.RowFilter = strFiltro
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        ' The first ten characters of each picker's text go into the report titles.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        ' Number of rows now visible in the grid, shown in lblDias.
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then
            Try
                ' When the filter matches no rows, Compute returns DBNull, the conversion throws,
                ' and the remaining totals stay at the zero set by Inicializa_tot.
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(aPrp)", strFiltro)
                decTot(6) = datVenta.Compute("SUM(aCai)", strFiltro)
                decTot(7) = datVenta.Compute("SUM(aCau)", strFiltro)
                decTot(8) = datVenta.Compute("SUM(aCar)", strFiltro)

            Catch ex1 As System.Exception
            End Try
        End If
    End Sub

    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = Format(decTot(4), "##0").ToString
        ' Average price per unit sold is gross sales over units, e.g. 1160 / 20 = 58.00; with no
        ' units the label stays empty.
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If
        lblCancImp.Text = Format(decTot(6), "#,##0.00").ToString
        lblCancPlus.Text = Format(decTot(7), "##0").ToString
        lblCancRegs.Text = Format(decTot(8), "##0").ToString
    End Sub

    Private Sub Inicializa_Totales()
        ' Every label is blanked first, so a failed total doesn't leave an old value on screen.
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
            ' Dates go to the query as yyyyMMdd strings, so one day covers the whole day and both
            ' ends of the range are included.
            strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
            modFechaIni = strFechaIni
            modFechaFin = strFechaFin
            If BolCnxOpe = True Then                'Si hay conexión al servidor principal
                ' Each PLU is also split into its prefixes: PLU 12345 gives aSup "1", aCat "12"
                ' and aSub "123". The cost columns start at zero for Calcular_Costo to fill, and
                ' aTip starts as "-" for Cargar_Tipo.
                strVenta = "SELECT AnvVtaPlu_Plu AS aPlu, SUBSTRING(AnvVtaPlu.AnvVtaPlu_Plu, 1, 1) AS aSup, " _
                & "SUBSTRING(AnvVtaPlu.AnvVtaPlu_Plu, 1, 2) AS aCat, SUBSTRING(AnvVtaPlu.AnvVtaPlu_Plu, 1, 3) " _
                & "AS aSub, AnvVtaPlu_NombLar AS aNol, AnvVtaPlu_NombCor AS aNoc, SUM(AnvVtaPlu_VtaImporte) AS aImp, " _
                & "SUM(AnvVtaPlu_Iva) AS aIva, SUM(AnvVtaPlu_VtaUnidades) AS aCan, SUM(AnvVtaPlu_CancImporte) AS aCai, " _
                & "SUM(AnvVtaPlu_CancUnidades) AS aCau, SUM(AnvVtaPlu_CancRegs) AS aCar, SUM(AnvVtaPlu_VtaImporte + " _
                & "AnvVtaPlu_Iva) AS aTot, AVG((AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) / (AnvVtaPlu_VtaUnidades + .0001)) " _
                & "AS aPrp, AnvVtaPlu_NomSup AS aNSup,  " _
                & " AnvVtaPlu_NomCat AS aNCat,  " _
                & " AnvVtaPlu_NomSub AS aNSub, 0.0000 AS aExt, 0.0000 AS aUti, 0.0000 AS aCto, 0.0000 " _
                & "AS aPre, 0.0000 AS aDif, 0.0000 AS aRea, 0.0000 AS aIde, 0 as aSta, '-' AS aTip " _
                & "FROM AnvVtaPlu WHERE (AnvVtaPlu.AnvVtaPlu_Fecha >= @FechaIni" _
                & ") and (AnvVtaPlu.AnvVtaPlu_Fecha <= @FechaFin" _
                & ") GROUP BY AnvVtaPlu_Plu, AnvVtaPlu_NombLar, AnvVtaPlu_NombCor, AnvVtaPlu_NomSup, " _
                & "AnvVtaPlu_NomCat, AnvVtaPlu_NomSub ORDER BY AnvVtaPlu_Plu"
            Else                                    'No hay conexión al servidor principal
                ' aPrp averages, over the daily rows, gross amount over units plus 0.0001, which
                ' keeps the division defined on days with no units; 116 over 2 units gives about
                ' 57.997.
                strVenta = "SELECT TOP 100 PERCENT AnvVtaPlu_Plu AS aPlu, AnvVtaPlu_NombLar AS aNol, AnvVtaPlu_NombCor " _
                & "AS aNoc, SUM(AnvVtaPlu_VtaImporte) AS aImp, SUM(AnvVtaPlu_Iva) AS aIva, SUM(AnvVtaPlu_VtaUnidades) AS aCan, " _
                & "SUM(AnvVtaPlu_CancImporte) AS aCai, SUM(AnvVtaPlu_CancUnidades) AS aCau, SUM(AnvVtaPlu_CancRegs) AS aCar, " _
                & "SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS aTot, AVG((AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) / " _
                & "(AnvVtaPlu_VtaUnidades + .0001)) AS aPrp, '-' AS aTip FROM AnvVtaPlu WHERE (AnvVtaPlu.AnvVtaPlu_Fecha >= @FechaIni" _
                & ") and (AnvVtaPlu.AnvVtaPlu_Fecha <= @FechaFin" _
                & ") GROUP BY AnvVtaPlu_Plu, AnvVtaPlu_NombLar, AnvVtaPlu_NombCor ORDER BY AnvVtaPlu_Plu"
            End If

            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaIni", ValorParametro(strFechaIni))
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaFin", ValorParametro(strFechaFin))
            ' A new DataSet each time, so the grid and the filter always work on the latest query
            ' result.
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
                If grdVenta.CurrentRowIndex <> -1 Then grdVenta.Select(0)
                ' From here on, date changes reload the grid.
                bolFecha = True
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
        ' Runs outside the Try, so it types whatever davVenta holds even when this query failed.
        Cargar_Tipo()
    End Sub

    Private Sub Inicializar_campos()
        txtPlu.Text = ""
        lblDescripcion.Text = ""
        ' Position 3 of the grouping combo is the PLU level and position 3 of the type combo means
        ' all types.
        cmbCat.SelectedIndex = 3
        cmbTipo.SelectedIndex = 3
        Limite_Fechas()
    End Sub

    Private Sub Limite_Fechas()
        Try
            'Valores de fecha por omisión
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            ' The picker range is limited to the days that have sales totals.
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' A failed read, including an empty table whose MIN is NULL, falls back to today.
                datFecha1 = cmdAnv.ExecuteScalar()
            Catch ex As System.Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar()
            Catch ex As System.Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' Setting the text moves both pickers to the ends of the range and fires their
            ' ValueChanged handlers.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch ex As System.Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub

    Private Sub Inicializa_tot()
        ' Slot 0 is skipped, matching the 1-based use of decTot.
        For intI = 1 To intMaxSup
            decTot(intI) = 0
        Next
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank text yields the SQL word NULL without quotes; otherwise quotes are doubled and the
        ' value is wrapped, so O'Brien becomes 'O''Brien'.
        If strValor.Trim() = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim() + "'"
        End If
    End Function

    Private Function ValorParametro(ByVal strValor As String) As Object
        ' Used for every SQL parameter: blank text is sent as DBNull.Value, any other text
        ' trimmed.
        If strValor.Trim() = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim()
        End If
    End Function

    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        Try
            ' File number 5 is fixed, and FileClose in Finally releases it on every path.
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)    'Abre el catálogo de Plus
            While Not EOF(5)
                strLineaAsc = LineInput(5)
                ' Catalogue lines hold the PLU in the first five characters and the name in the 24
                ' characters starting at column 20.
                strPlux = Mid(strLineaAsc, 1, 5)
                If strPlux = strNumPlu Then
                    ' A matching line with a blank name is skipped, so a later line with the same
                    ' PLU can still supply one.
                    If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                        strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                        FileClose(5)
                        Exit Sub
                    End If
                End If
                intLinea = intLinea + 1
            End While
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(5)
        End Try
    End Sub


    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Opens and closes the connection only to test it; the result is "" on success and the
        ' error message, also shown to the user, on failure.
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                Return ""
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function

    Private Sub Parametros_ProgressBar()
        ' The bar steps once per row, from 0 up to intMax.
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    Private Sub Calcular_CostoUnitarioReceta()
        Try
            ' Loads the ingredient lines of the recipe whose key is in strClave; decCtoRec
            ' restarts at zero for each recipe.
            strCdxPru = "SELECT * FROM vwCdx WHERE aCve = @Cve"                     'ubica insumo
            dapCdxPru.SelectCommand = New SqlCommand(strCdxPru, cnnBDOpeCdxPru)
            dapCdxPru.SelectCommand.Parameters.AddWithValue("@Cve", ValorParametro(strClave))
            dasCdxPru = New DataSet
            dapCdxPru.Fill(dasCdxPru, "tabCdxPru")
            datCdxPru = dasCdxPru.Tables("tabCdxPru")
            If Not dasCdxPru Is Nothing Then
                davCdxPru = New DataView
                davCdxPru = dasCdxPru.Tables("tabCdxPru").DefaultView
                decCtoRec = 0
                For intJ = 0 To davCdxPru.Count - 1
                    Try
                        dr2 = dasCdxPru.Tables("tabCdxPru").Rows(intJ)
                        Try
                            ' Loss percentage of the line; a missing value counts as no loss.
                            decPde = dr2("aPde")                                            '% perdida parcial
                        Catch ex1 As System.Exception
                            decPde = 0
                        End Try
                        ' Ingredients whose code starts with 4 are basics, whose cost comes from
                        ' claseCostoBasico and the yield factor instead of the line's own aPan.
                        If Mid(dr2("aIns"), 1, 1) = "4" Then                            'Verifica si el costo es de un básico o de un insumo
                            strClaveBas = dr2("aIns")
                            claCtoBas.ClaveBasico = strClaveBas
                            claCtoBas.Calcular_CostoBasico()
                            decCtoBas = claCtoBas.CostoBasico                           'costo básico
                            decFr = 1
                            Leer_decFr()                                                'factor de rendimiento
                            ' Example: volume 0.5, loss 10 %, basic cost 40 and yield factor 2
                            ' give 0.5 * 1.1 * 40 / 2 = 11 for the cost group.
                            decCto = dr2("aVol") * (1 + decPde / 100) * (decCtoBas / decFr)           'costo insumo
                            Select Case Val(Mid(dr2("aIns"), 1, 1))
                                Case 1, 4
                                    decCtoMap = decCtoMap + decCto
                                Case 2
                                    decCtoMao = decCtoMao + decCto
                                Case 3
                                    decCtoEqu = decCtoEqu + decCto
                            End Select
                            ' The recipe cost leaves out the loss percentage for basics; with the
                            ' numbers above it adds 0.5 * 40 / 2 = 10.
                            decCtoRec = decCtoRec + ((dr2("aVol")) * decCtoBas) / decFr  'costo unitario de la receta
                        Else
                            Try
                                ' Other ingredients cost volume times loss factor times aPan, and
                                ' the same amount is added to both the group and the recipe cost.
                                decCto = dr2("aVol") * (1 + decPde / 100) * dr2("aPan")
                                Select Case Val(Mid(dr2("aIns"), 1, 1))
                                    Case 1, 4
                                        decCtoMap = decCtoMap + decCto
                                    Case 2
                                        decCtoMao = decCtoMao + decCto
                                    Case 3
                                        decCtoEqu = decCtoEqu + decCto
                                End Select
                                decCtoRec = decCtoRec + (dr2("aVol") * (1 + decPde / 100) * dr2("aPan"))       'costo unitario de la receta
                            Catch ex2 As System.Exception
                            End Try
                        End If
                    Catch ex3 As System.Exception
                        MessageBox.Show(ex3.Message.ToString())
                    End Try
                Next
                ' Only decCtoRec is written into the grid by Calcular_Costo; these sums apply the
                ' percentages to the accumulated group costs, e.g. 200 in decCtoMao at 5 % tool
                ' use gives 10.
                decCtoDir = decCtoMap + decCtoMao + decCtoEqu
                decManInt = decCtoMao * (decPmi / 100)
                decUsoHer = decCtoMao * (modDecUsoHer / 100)
                decCtoInd = decCtoMap * (modDecInd / 100)
                decCtoUni = decCtoMap + decCtoMao + decCtoEqu + decManInt + decUsoHer + decCtoInd    'suma de costos indirectos y directos
            End If
        Catch ex4 As System.Exception
            MessageBox.Show(ex4.Message.ToString())
        Finally
            dapCdxPru.Dispose()
            dasCdxPru.Dispose()
        End Try
    End Sub
    Private Sub Leer_decFr()
        Try
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = @Cve"
            ' Runs on cnnBDOpeBas, which Calcular_Costo has already opened; strClaveBas must hold
            ' the basic's code.
            cmdBas = New SqlCommand(strBas, cnnBDOpeBas)
            cmdBas.Parameters.AddWithValue("@Cve", ValorParametro(strClaveBas))
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpeBas)
            darBas = cmdBas.ExecuteReader()
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        ' The yield factor is read by position; when no row is found decFr keeps
                        ' the 1 set by the caller.
                        decFr = darBas.GetDecimal(9)                    'factor de rendimiento
                    Catch ex As System.Exception
                        decFr = 1
                    End Try

                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If darBas IsNot Nothing Then darBas.Close()
        End Try
    End Sub


    Private Sub Leer_Parametros()
        Try
            cnnBDOpePrm.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrm.Open()
            ' Only the parameter row with key strClavePrm is read, and only its first match.
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = @Cve"
            cmdPrm = New SqlCommand(strPrm, cnnBDOpePrm)
            cmdPrm.Parameters.AddWithValue("@Cve", ValorParametro(strClavePrm))
            dapPrm.SelectCommand = New SqlCommand(strPrm, cnnBDOpePrm)
            darPrm = cmdPrm.ExecuteReader()
            If darPrm.HasRows Then
                If darPrm.Read Then
                    Try
                        ' Each value is read by column position; a failed read sets a neutral
                        ' default instead of aborting the rest.
                        modDecUsoHer = darPrm.GetDecimal(1)                 'uso de herramientas
                    Catch ex As System.Exception
                        modDecUsoHer = 0
                    End Try
                    Try
                        modDecInd = darPrm.GetDecimal(2)                    'indirecto
                    Catch ex As System.Exception
                        modDecInd = 0
                    End Try
                    Try
                        modDecIva = darPrm.GetDecimal(3)                    'iva
                    Catch ex As System.Exception
                        modDecIva = 0
                    End Try
                    Try
                        modIvaInc = darPrm.GetString(4)                     'iva incluido
                    Catch ex As System.Exception
                        modIvaInc = "0"
                    End Try
                    Try
                        modPctoMin = darPrm.GetDecimal(5)                   'porcentaje de varianza + 
                    Catch ex As System.Exception
                        modPctoMin = 0
                    End Try
                    Try
                        modPctoMax = darPrm.GetDecimal(6)                   'porcentaje de varianza -
                    Catch ex As System.Exception
                        modPctoMax = 0
                    End Try
                    Try
                        modTca = darPrm.GetDecimal(13)                      'tipo de cambio
                    Catch ex As System.Exception
                        modTca = 1
                    End Try
                    ' An exchange rate of zero is treated as 1.
                    If modTca = 0 Then modTca = 1
                    Try
                        modVecCom = darPrm.GetString(26)                    'VecCom
                    Catch ex1 As System.Exception
                        ' The vectors default to 30 zeros when they can't be read.
                        modVecCom = StrDup(30, "0")
                    End Try
                    Try
                        modVecFac = darPrm.GetString(32)                    'VecFac
                    Catch ex2 As System.Exception
                        modVecFac = StrDup(30, "0")
                    End Try
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdPrm.Dispose()
            dapPrm.Dispose()
            If darPrm IsNot Nothing Then darPrm.Close()
            ' This connection is opened and closed within the method, so parameters can be reread
            ' at any time.
            cnnBDOpePrm.Close()
            cnnBDOpePrm.Dispose()
        End Try
    End Sub

End Class
