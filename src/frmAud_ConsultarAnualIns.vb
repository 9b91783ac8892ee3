' Shows yearly purchase figures per supply, supplier, group or type and hands them to frmImp for
' printing; modRep picks both the source view and how each month is summed. Exhibe_grid loads the
' rows into datCdx, Carga_ComprasMes writes twelve monthly values, an annual total and a monthly
' average into those same rows, and Procesa_grid filters the shared DataView from the on-screen
' controls. For report 28 it also derives stock on hand and a suggested quantity. Loop counters,
' the current key and the filter string are form fields shared between methods, so calls must
' follow the order the handlers use.
Imports System.Text
Imports System.Data.SqlClient
Imports System.IO
Imports ControlTextBoxString
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Data reaches the report and chart forms through module-level fields rather than arguments:
''' modDataView, modRep, modTipCom, modFiltros and modDias are set just before frmImp.ShowDialog,
''' and modRep is put back afterwards so later handlers still see the report this form was opened
''' for.
''' </summary>
Public Class frmAud_ConsultarAnualIns
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Declaraciones "

    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' cnnBDOpe is shared by Exhibe_grid, Leer_Almacen, Leer_Gpo and Cargar_CmbTip; each opens it
    ''' and closes it in Finally, so none of them may be called while another one holds it open.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection

#Region " Todo para Inventario Inicial y Movimientos "

    ''' <summary>
    ''' cnnBDOpeIni and cnnBDOpeMov are opened once by Carga_ComprasMes for its whole loop;
    ''' Calcular_InvFisicoInicial and Leer_Mov use them without opening them and are only called
    ''' from inside that loop. The remaining connections are opened and closed within a single
    ''' method.
    ''' </summary>
    Private cnnBDOpeCdxIns As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDCdxSie As New SqlConnection
    Private cnnBDOpeIni As New SqlConnection
    Private cnnBDOpeMov As New SqlConnection
    Private cnnBDOpeMov2 As New SqlConnection
    Private cnnBDOpeGpo As New SqlConnection
    Private cnnBDOpeSel As New SqlConnection
    Private cnnBDOpeFec As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection

    Private dapIni As New SqlDataAdapter
    Private dasIni As New DataSet
    Private cmdIni As New SqlCommand
    Private strIni As String
    Private davIni As New DataView
    Private datIni As New DataTable
    Private darIni As SqlDataReader

    Private dapAlm As New SqlDataAdapter
    Private cmdAlm As New SqlCommand
    Private darAlm As SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String

    ''' <summary>
    ''' dasCdxSie and davCdxSie hold the month-by-group table built for the special report: one row
    ''' per OpeGpo record, with row index n used for month n.
    ''' </summary>
    Private dapCdxSie As New SqlDataAdapter
    Private dasCdxSie As New DataSet
    Private cmdCdxSie As New SqlCommand
    Private strCdxSie As String
    Private davCdxSie As New DataView
    Private datCdxSie As New DataTable
    Private darCdxSie As SqlDataReader

    Private dapTip As New SqlDataAdapter
    Private dasTip As New DataSet
    Private cmdTip As New SqlCommand
    Private strTip As String
    Private davTip As New DataView
    Private datTip As New DataTable

    Private dapIns As New SqlDataAdapter
    Private dasIns As New DataSet
    Private cmdIns As New SqlCommand
    Private strIns As String
    Private davIns As New DataView
    Private datIns As New DataTable

    Private dapPrv As New SqlDataAdapter
    Private dasPrv As New DataSet
    Private cmdPrv As New SqlCommand
    Private strPrv As String
    Private davPrv As New DataView
    Private datPrv As New DataTable

    Private dapFec As New SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlCommand
    Private strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable
    Private datFecha1 As DateTime
    Private datFecha2 As DateTime

    ''' <summary>
    ''' When a chart is printed, davCdx2 is pointed at the very same DataView object as davCdx, so a
    ''' RowFilter set through davCdx2 also narrows the main grid until the old filter is put back.
    ''' </summary>
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    ''' <summary>
    ''' datCdx is the table behind the grid; Carga_ComprasMes writes monthly columns into its rows
    ''' in place, and davCdx is that table's DefaultView, so the grid shows the new values without
    ''' reloading.
    ''' </summary>
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlCommand
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private darCdx As SqlDataReader

    Private dapMov As New SqlDataAdapter
    Private dasMov As New DataSet
    Private cmdMov As New SqlCommand
    Private strMov As String
    Private davMov As New DataView
    Private datMov As New DataTable
    Private darMov As SqlDataReader

    ''' <summary>
    ''' datMov2 holds a whole query result in memory; the special report and the Filtro_* helpers
    ''' sum it with DataTable.Compute instead of issuing one query per key.
    ''' </summary>
    Private dapMov2 As New SqlDataAdapter
    Private dasMov2 As New DataSet
    Private cmdMov2 As New SqlCommand
    Private strMov2 As String
    Private davMov2 As New DataView
    Private datMov2 As New DataTable
    Private darMov2 As SqlDataReader

    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String

    Private dapSel As New SqlDataAdapter
    Private cmdSel As New SqlCommand
    Private darSel As SqlDataReader
    Private dasSel As New DataSet
    Private strSel As String

    Private dapCdxIns As New SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private cmdCdxIns As New SqlCommand
    Private strCdxIns As String
    Private davCdxIns As New DataView
    Private datCdxIns As New DataTable

#End Region

    Dim frmImp As New frmAud_ImpReportes
    Dim frmConGpo As New frmAud_ConsultaGrupos
    Dim frmConSel As New frmAud_ConsultaSelecciones
    Dim frmConAlm As New frmAud_ConsultarAlmacen
    Dim frmMsgCalculando As New frmAud_Calculando

    Private claRegSeg As New claseRegistraSeguridad

    Private dr1, dr2, dr3, dr4 As DataRow
    Private bolExisteIns As Boolean
    Private BolExisteBas As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteSel As Boolean
    Private bolExisteAlm As Boolean

    Private intI, intJ, intReg, intMes, intKmes As Integer
    Private intMax As Integer
    ''' <summary>
    ''' With 1, report 79 sums quantities (aCan) per month; with any other value it sums amounts
    ''' (aExt). Carga_ComprasMes reads this only for report 79.
    ''' </summary>
    Private intTipCom As Integer
    ''' <summary>
    ''' intS remembers the grid row so the selection can be restored after a chart is printed.
    ''' </summary>
    Private intS As Integer
    Private intMaxMes As Integer
    Private intFacs As Integer
    Private decSub As Decimal
    Private decIva As Decimal
    Private decTot As Decimal
    Private decIvaIns As Decimal, decMes As Decimal
    Private decAnu As Decimal
    ''' <summary>
    ''' Opening stock for the current key read from vwIfi2, 0 when no row is found; it is the
    ''' starting term of the stock formula in Calcular_EntradasSalidas.
    ''' </summary>
    Private decCanInvFisicoInicial As Decimal
    Private decCanEntIni As Decimal
    Private decCanSalIni As Decimal
    Private decEnt As Decimal
    Private decSal As Decimal
    Private decVta As Decimal
    Private decExi As Decimal
    Private decIni As Decimal
    Private decPrm As Decimal
    Private decDif As Decimal
    Private decTotIva As Decimal
    ''' <summary>
    ''' strClave is the key of the row being computed; Leer_Mov, Calcular_InvFisicoInicial and the
    ''' Filtro_* helpers all read it.
    ''' </summary>
    Private strClave As String
    Private strGpoDes As String, strSelDes As String
    Private strNomImg As String
    Private strTip1 As String, strTip2 As String
    Private strFilIns As String
    ''' <summary>
    ''' strFiltro is rebuilt by Ejecuta_Filtro for the grid and by the Filtro_* helpers for
    ''' movements, so its value depends on which ran last; the chart code saves it in strFiltroA
    ''' before overwriting it.
    ''' </summary>
    Private strFiltro As String, strFilNombre As String, strFilTip As String
    Private strFilGpo As String, strFilCam As String, strFilMes As String
    Private strFilSel As String, strFilFecha As String, strFilRad As String
    Private strFilImp As String, strMsg As String
    Private strFiltroA As String, strFilAlo As String, strFilAld As String
    Private strFechaIni As String, strFechaFin As String
    Private strFecha1 As String, strFecha2 As String
    Private strFec1 As String, strFec2 As String
    Private strNomAlm As String, strMes As String
    Private strFilSta As String
    ''' <summary>
    ''' While True, the text and combo change handlers skip their refresh, so resetting the filters
    ''' on load does not refilter or requery once per control.
    ''' </summary>
    Private bLoad As Boolean

    ''' <summary>
    ''' Dg is the grid's first table style; only its AllowSorting flag is changed here.
    ''' </summary>
    Dim Dg As DataGridTableStyle
    Dim fs As FileStream
    Dim br As BinaryReader

#End Region

    Private Sub frmAud_ConsultarAnualIns_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Exhibe Logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveIns = ""
        modClave = ""

        ' Carga Control de Tipo de Insumo
        Cargar_CmbTip()

        ' Inicializa filtros
        bLoad = True
        ' bLoad is raised only around this call; chkImp_CheckedChanged does not test it, so
        ' clearing the check box here still recomputes if it was checked.
        Inicializar_filtros()
        bLoad = False

        ' Define ToolTips
        Tool_tips()

        modStrSort = ""
        strGpoDes = ""
        strSelDes = ""
        modNomGpo = ""

        ' With modStaRep = 1, toolbar button 4 is disabled; that is the button that captures the
        ' current row and closes the form.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons.Item(4).Enabled = False
        End If

        Dg = grdCdx.TableStyles(0)

        strTip = "C"
        txtAlo.Text = "001"

        ' Each report number selects its own view. The monthly figures are computed only when
        ' character 55 of modVecCom is "1"; otherwise the grid shows the view's own values.
        Select Case modRep
            Case 28 ' Compra sugerida
                strCdx = "SELECT * FROM vwComSug  ORDER BY aCve"
                Exhibe_grid()

                ' Carga Datos 
                If Mid(modVecCom, 55, 1) = "1" Then
                    ' Carga datos en grid
                    frmMsgCalculando.Show("Calculando compras anuales...")
                    Cursor.Current = Cursors.WaitCursor
                    intTipCom = 1
                    Carga_ComprasMes()
                    Procesa_grid()
                    frmMsgCalculando.Close()
                    frmMsgCalculando.Dispose()
                    Cursor.Current = Cursors.Default
                End If

                Text = "Sistema de Compras - Imprimir compra anual por insumo"
                Dg.AllowSorting = True
                fraRep.Visible = False
                fraCom.Visible = True
                fraTip.Visible = True
                FraGpoSel.Visible = True ' grupo-selección
                fraNombre.Visible = True
                fraDias.Visible = True

            Case 79 ' Compras por insumo
                strCdx = "SELECT * FROM vwComSug  ORDER BY aCve"
                Exhibe_grid()

                ' The row count is shown once before computing, and again after Procesa_grid has
                ' applied the filter.
                lblNumReg.Text = davCdx.Count.ToString

                ' Carga Datos 
                If Mid(modVecCom, 55, 1) = "1" Then
                    ' Carga datos en grid
                    frmMsgCalculando.Show("Calculando compras anuales...")
                    Cursor.Current = Cursors.WaitCursor
                    ' For 79 the first load is in quantities, which matches chkImp being cleared
                    ' by Inicializar_filtros.
                    intTipCom = 1
                    Carga_ComprasMes()
                    Procesa_grid()
                    lblNumReg.Text = davCdx.Count.ToString
                    lblNumReg.Text = davCdx.Count.ToString
                    frmMsgCalculando.Close()
                    frmMsgCalculando.Dispose()
                    Cursor.Current = Cursors.Default
                End If

                Text = "Sistema de Compras - Imprimir compra anual por insumo"
                Dg.AllowSorting = True
                fraRep.Visible = True
                fraCom.Visible = True
                fraTip.Visible = True
                FraGpoSel.Visible = True ' grupo-selección
                fraNombre.Visible = True

            Case 86 ' Proveedor
                strCdx = "SELECT * FROM vwComPrv  ORDER BY aCve"
                Exhibe_grid()

                ' Carga Datos 
                If Mid(modVecCom, 55, 1) = "1" Then
                    ' Carga datos en grid
                    frmMsgCalculando.Show("Calculando compras anuales...")
                    Cursor.Current = Cursors.WaitCursor
                    Carga_ComprasMes()
                    frmMsgCalculando.Close()
                    frmMsgCalculando.Dispose()
                    Cursor.Current = Cursors.Default
                End If

                ' For 86, 31 and 32 the filter is applied whether or not the monthly figures were
                ' computed.
                Procesa_grid()
                Text = "Sistema de Compras - Imprimir compra anual por proveedor"
                fraRep.Visible = False
                fraCom.Visible = True
                fraTip.Visible = False
                FraGpoSel.Visible = True ' grupo-selección
                fraNombre.Visible = True

            Case 31 ' Grupo
                strCdx = "SELECT * FROM vwComGpo  ORDER BY aCve"
                Exhibe_grid()

                ' Carga Datos 
                If Mid(modVecCom, 55, 1) = "1" Then
                    ' Carga datos en grid
                    frmMsgCalculando.Show("Calculando compras anuales...")
                    Cursor.Current = Cursors.WaitCursor
                    Carga_ComprasMes()
                    frmMsgCalculando.Close()
                    frmMsgCalculando.Dispose()
                    Cursor.Current = Cursors.Default
                End If

                Procesa_grid()
                Text = "Sistema de Compras - Imprimir compra anual por grupo"
                fraRep.Visible = False
                fraCom.Visible = True
                fraTip.Visible = False
                FraGpoSel.Visible = False ' grupo-selección
                fraNombre.Visible = True

            Case 32 ' Tipo de producto
                strCdx = "SELECT * FROM vwComTip  ORDER BY aCve"
                Exhibe_grid()

                ' Carga Datos 
                If Mid(modVecCom, 55, 1) = "1" Then
                    ' Carga datos en grid
                    frmMsgCalculando.Show("Calculando compras anuales...")
                    Cursor.Current = Cursors.WaitCursor
                    Carga_ComprasMes()
                    frmMsgCalculando.Close()
                    frmMsgCalculando.Dispose()
                    Cursor.Current = Cursors.Default
                End If

                Procesa_grid()
                Text = "Sistema de Compras - Imprimir compra anual por tipo"
                fraRep.Visible = False
                fraCom.Visible = True
                fraTip.Visible = False
                FraGpoSel.Visible = False ' grupo-selección
                fraNombre.Visible = True
        End Select

        ' Boton para reporte especial
        If Mid(modVecCom, 63, 1) = "1" Then
            ' Character 63 of modVecCom controls both toolbar button 20 and the month picker that
            ' the special report reads.
            tbaPrincipal.Buttons.Item(20).Visible = True
            fraMes.Visible = True
        Else
            tbaPrincipal.Buttons.Item(20).Visible = False
            fraMes.Visible = False
        End If

        ' Asigna mes default
        If Today.Month = 1 Then
            ' Defaults to the previous month: in March, index 1 (February) is chosen. January has
            ' no earlier month in the year, so index 0 is used instead.
            cmbMes.SelectedIndex = Today.Month - 1
        Else
            cmbMes.SelectedIndex = Today.Month - 2
        End If

        txtNombre.Focus()

    End Sub

    ''' <summary>
    ''' Only buttons 2, 4, 6, 8, 10 and 20 do anything; a click on any other index falls through the
    ''' Select.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2
                ' Exhibe todos los registros
                Cursor.Current = Cursors.WaitCursor
                ' bLoad is not raised here, so each reset control may fire its own change handler
                ' before this final Procesa_grid; a change to cmbDias recomputes every row's
                ' monthly figures.
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default

            Case 4
                ' Asigna valores de campos y ejecuta el formulario que se indica
                Try
                    ' With no current row, Asigna_campos throws; the error is swallowed, Close is
                    ' skipped and the form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch Ex As Exception

                End Try

            Case 6 ' Exhibir reporte
                Cursor.Current = Cursors.WaitCursor

                strTip1 = "C"
                strTip2 = ""
                strTip = "C"

                ' Despliega datos
                modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
                ' Builds the report subtitle, e.g. "Del <start> al <end>  -  G003 <group name>  -
                ' <type>  -  Cantidad". The type part is left out when cmbTip is at index 5.
                If Len(txtGpo.Text) <> 0 Then
                    modFiltros = modFiltros & "  -  " & "G" & txtGpo.Text & " " & strGpoDes.Trim
                End If
                If Len(txtSel.Text) <> 0 Then
                    modFiltros = modFiltros & "  -  " & "S" & txtSel.Text & " " & strSelDes.Trim
                End If
                If cmbTip.SelectedIndex <> 5 Then
                    modFiltros = modFiltros & "  -  " & cmbTip.Text
                End If

                ' Imprime
                Select Case modRep
                    Case 28 ' Compra sugerida
                        modFiltros = modFiltros & "  -  Cantidad"
                    Case 79 ' Compra por insumo
                        If chkImp.Checked Then
                            modFiltros = modFiltros & "  -  Importe"
                        Else
                            modFiltros = modFiltros & "  -  Cantidad"
                        End If
                    Case 86, 31, 32
                        modFiltros = modFiltros & "  -  " & "Importe"
                End Select

                Select Case modRep
                    Case 28 ' Compra sugerida
                        strMsg = "Compra Sugerida"
                        ' modDias carries "Mes/<days>" only while the dialog is open and is reset
                        ' to the bare number afterwards, because Inicializar_filtros later passes
                        ' it to CInt.
                        modDias = "Mes/" & cmbDias.SelectedItem.ToString
                        modTipCom = 1
                        modRep = 28
                        modDataView = davCdx
                        frmImp.ShowDialog()
                        modDias = cmbDias.SelectedItem.ToString

                    Case 79 ' Compras por insumo
                        strMsg = "Compra Anual por Insumo"
                        ' For report 79 with amounts, the dialog is opened as report 80 with
                        ' modTipCom 0, and modRep is set back to 79 afterwards.
                        If chkImp.Checked Then
                            modTipCom = 0
                            modRep = 80
                            modDataView = davCdx
                            frmImp.ShowDialog()
                            modRep = 79
                        Else
                            modTipCom = 1
                            modRep = 79
                            modDataView = davCdx
                            frmImp.ShowDialog()
                        End If

                    Case 86 ' Proveedor
                        strMsg = "Compra Anual por Proveedor"
                        modTipCom = 1
                        modRep = 86
                        modDataView = davCdx
                        frmImp.ShowDialog()

                    Case 31 ' Grupo
                        strMsg = "Compra Anual por Grupo"
                        modTipCom = 1
                        modRep = 31
                        modDataView = davCdx
                        frmImp.ShowDialog()

                    Case 32 ' Tipo
                        strMsg = "Compra Anual por Tipo"
                        modTipCom = 1
                        modRep = 32
                        modDataView = davCdx
                        frmImp.ShowDialog()
                End Select

                ' Registra en bitácora
                strTipo = "R"
                ' strTipo and strActividad must be set before Registra_seguridad, which takes no
                ' arguments.
                strActividad = "Reporte: Insumos " & strMsg
                Registra_seguridad()

                Cursor.Current = Cursors.Default

            Case 8 ' Imprimir gráfica
                ' With no row shown there is no supply to chart.
                If grdCdx.CurrentRowIndex = -1 Then Exit Select
                ' modTit and modCanImp label the chart: the key, name and aUco value captured by
                ' Asigna_campos, plus Cantidad or Importe.
                modFecImp = Today.ToShortDateString
                modTit = modClaveIns & "  " & modClaveNom.Trim & "      " & modClaveUco
                ' Imprime cantidades y costos
                If modRep = 79 Then
                    If chkImp.Checked Then
                        modCanImp = "Importe"
                    Else
                        modCanImp = "Cantidad"
                    End If
                Else
                    modCanImp = "Importe"
                End If
                intS = grdCdx.CurrentRowIndex
                davCdx2 = New DataView
                davCdx2 = davCdx
                grdCdx.CurrentRowIndex = intS
                strFiltroA = strFiltro
                ' The filter keeps only the current row's aCve, e.g. (aCve = '<key>'), so the
                ' chart report receives that one row.
                strFiltro = "(aCve = " & PreparaStr(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim) & ")"
                davCdx2.RowFilter = strFiltro
                Try
                    Dim intRep As Integer = modRep
                    modRep = 85
                    modDataView = davCdx2
                    frmImp.ShowDialog()
                    ' After the chart, modRep goes back to the report the form was opened with.
                    modRep = intRep
                    strTipo = "R"
                    strActividad = "Reporte: Gráfica de Barras de Compras Anual. " & modTit
                    Registra_seguridad()
                    ' Restoring the filter string and the view's RowFilter brings back the rows
                    ' shown before the chart, and Select(intS) highlights the remembered position
                    ' again.
                    strFiltro = strFiltroA
                    davCdx.RowFilter = strFiltro
                    grdCdx.Select(intS)
                Catch Ex As Exception

                End Try

            ' Refresh reruns the monthly computation against current data and reapplies the
            ' filter; only 79 also updates the record count label.
            Case 10 ' Actualizar
                Select Case modRep
                    Case 28 ' Compra sugerida
                        Cursor.Current = Cursors.WaitCursor
                        intTipCom = 1
                        Carga_ComprasMes()
                        Procesa_grid()
                        Cursor.Current = Cursors.Default
                    Case 79 ' Compra por insumo
                        Cursor.Current = Cursors.WaitCursor
                        intTipCom = 1
                        Carga_ComprasMes()
                        Procesa_grid()
                        lblNumReg.Text = davCdx.Count.ToString
                        Cursor.Current = Cursors.Default
                    Case 86 ' Proveedor
                        Cursor.Current = Cursors.WaitCursor
                        Carga_ComprasMes()
                        Procesa_grid()
                        Cursor.Current = Cursors.Default
                    Case 31 ' Grupo
                        Cursor.Current = Cursors.WaitCursor
                        Carga_ComprasMes()
                        Procesa_grid()
                        Cursor.Current = Cursors.Default
                    Case 32 ' Tipo
                        Cursor.Current = Cursors.WaitCursor
                        Carga_ComprasMes()
                        Procesa_grid()
                        Cursor.Current = Cursors.Default
                End Select

            ' Only report 31 has a special report; for any other modRep, button 20 does nothing.
            Case 20 ' Exhibir reporte especial
                Select Case modRep
                    Case 31 ' Grupo
                        ' Carga de datos en datagrid
                        strCdxSie = "SELECT OpeGpo_Clave AS aMes, " & _
                        "0.00 AS aEqu, " & _
                        "0.00 AS aAcc, " & _
                        "0.00 AS aSft, " & _
                        "0.00 AS aAse, " & _
                        "0.00 AS aSop, " & _
                        "0.00 AS aOtr, " & _
                        "0.00 AS aInt, " & _
                        "0.00 AS aEyA, " & _
                        "0.00 AS aSyA, " & _
                        "0.00 AS aSub, " & _
                        "0.00 AS aIva, " & _
                        "0.00 AS aTot, " & _
                        "0 AS aFac, " & _
                        "0 AS aRea, " & _
                        "0 AS aCan, " & _
                        "'-' AS aSta " & _
                        "FROM OpeGpo"
                        ' The query yields one row per OpeGpo record with every amount at zero and
                        ' aSta "-". Only rows later marked "1" reach the report, so the seeded row
                        ' count just has to reach the highest month index used.
                        Carga_grid()

                        ' Si hay cuando menos un reistro
                        If davCdxSie.Count > 0 Then

                            ' Acarrea compras por grupo
                            intMaxMes = cmbMes.SelectedIndex + 1
                            ' intMaxMes months are filled: cmbMes index 2 gives months 1 to 3, and
                            ' the progress bar counts those months.
                            intMax = intMaxMes
                            Parametros_ProgressBar()
                            ' All of vwMov is loaded once and then summed in memory for each month
                            ' and group.
                            strMov2 = "SELECT * FROM vwMov "
                            Leer_Mov2()
                            decSub = 0.00
                            For intMes = 1 To intMaxMes
                                PBar1.PerformStep()

                                Try
                                    ' Month n writes row index n, so row 0 is never filled and
                                    ' OpeGpo must return at least intMaxMes + 1 rows; otherwise
                                    ' Rows(intMes) throws and the message box shows the error for
                                    ' that month.
                                    dr1 = dasCdxSie.Tables("tabCdxSie").Rows(intMes)

                                    ' aMes starts out as the group key from the query and is
                                    ' overwritten with the month abbreviation.
                                    Select Case intMes
                                        Case 1
                                            dr1.Item("aMes") = "Ene"
                                        Case 2
                                            dr1.Item("aMes") = "Feb"
                                        Case 3
                                            dr1.Item("aMes") = "Mar"
                                        Case 4
                                            dr1.Item("aMes") = "Abr"
                                        Case 5
                                            dr1.Item("aMes") = "May"
                                        Case 6
                                            dr1.Item("aMes") = "Jun"
                                        Case 7
                                            dr1.Item("aMes") = "Jul"
                                        Case 8
                                            dr1.Item("aMes") = "Ago"
                                        Case 9
                                            dr1.Item("aMes") = "Sep"
                                        Case 10
                                            dr1.Item("aMes") = "Oct"
                                        Case 11
                                            dr1.Item("aMes") = "Nov"
                                        Case 12
                                            dr1.Item("aMes") = "Dic"
                                    End Select
                                    ' aSta = "1" marks the row for the report filter applied just
                                    ' before printing.
                                    dr1.Item("aSta") = "1"
                                    strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"
                                    strFilTip = "(aTip = " & PreparaStr("C") & ")"
                                    ' Groups 1 to 7 become keys "001" to "007" (3 - Len("1") = 2
                                    ' zeros give "001"), and each group's sum of aExt for type "C"
                                    ' in this month lands in its own column.
                                    For intI = 1 To 7
                                        strClave = StrDup(3 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim
                                        strFilGpo = "(aGpo = " & PreparaStr(strClave) & ")"
                                        strFiltro = strFilGpo & " AND " & strFilTip & " AND " & strFilMes
                                        Try
                                            ' Compute returns DBNull when no row matches;
                                            ' converting that to Decimal throws, so the Catch
                                            ' turns an empty month into 0.
                                            decMes = datMov2.Compute("SUM(aExt)", strFiltro)
                                        Catch Ex As Exception
                                            decMes = 0.0
                                        End Try
                                        Select Case intI
                                            Case 1
                                                dr1.Item("aEqu") = decMes
                                            Case 2
                                                dr1.Item("aAcc") = decMes
                                            Case 3
                                                dr1.Item("aSft") = decMes
                                            Case 4
                                                dr1.Item("aAse") = decMes
                                            Case 5
                                                dr1.Item("aSop") = decMes
                                            Case 6
                                                dr1.Item("aOtr") = decMes
                                            Case 7
                                                dr1.Item("aInt") = decMes
                                        End Select
                                    Next intI

                                    ' Imprime articulos
                                    dr1.Item("aEyA") = dr1.Item("aEqu") + dr1.Item("aAcc")
                                    dr1.Item("aSyA") = dr1.Item("aSft") + dr1.Item("aAse")
                                    ' Example: aEqu 100, aAcc 50, aSft 20, aAse 0, aSop 10, aOtr 5
                                    ' and aInt 15 give aEyA 150 and aSyA 20 on the lines above,
                                    ' and aSub 200 here.
                                    decSub = dr1.Item("aEqu") + dr1.Item("aAcc") + _
                                             dr1.Item("aSft") + dr1.Item("aAse") + dr1.Item("aSop") + _
                                             dr1.Item("aOtr") + dr1.Item("aInt")
                                    dr1.Item("aSub") = decSub
                                Catch Ex As Exception
                                    MessageBox.Show(Ex.Message.ToString)
                                End Try
                            Next intMes

                            ' Acarrea datos de factura
                            strMov2 = "SELECT OpeDoc_Fac AS aFac, OpeDoc_Tip AS aTip, MONTH(OpeDoc_Fec) AS aMes, OpeDoc_Iva AS aIva FROM OpeDoc"
                            ' datMov2 is replaced by invoice rows from OpeDoc, with the month
                            ' taken from the document date, so invoices can be counted and their
                            ' IVA summed per month.
                            Leer_Mov2()
                            For intMes = 1 To intMaxMes
                                strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"
                                Try
                                    dr1 = dasCdxSie.Tables("tabCdxSie").Rows(intMes)
                                    'Factura
                                    strFilTip = "(aTip = " & PreparaStr("C") & ")"
                                    strFiltro = strFilMes & " AND " & strFilTip
                                    Try
                                        intFacs = datMov2.Compute("COUNT(aFac)", strFiltro)
                                    Catch ex As Exception
                                        intFacs = 0
                                    End Try
                                    ' aFac is the number of type "C" invoices in the month, or 0
                                    ' when the count fails.
                                    dr1.Item("aFac") = intFacs
                                    'IVA
                                    strFilTip = "(aTip = " & PreparaStr("C") & ")"
                                    strFiltro = strFilMes & " AND " & strFilTip
                                    Try
                                        decIva = datMov2.Compute("SUM(aIva)", strFiltro)
                                    Catch ex As Exception
                                        decIva = 0
                                    End Try
                                    ' Continuing the example, aIva 32 gives aTot 200 + 32 = 232 on
                                    ' the next line. An exception in this block leaves that
                                    ' month's invoice columns as they were.
                                    dr1.Item("aIva") = decIva
                                    'Total
                                    dr1.Item("aTot") = dr1.Item("aSub") + dr1.Item("aIva")
                                Catch ex As Exception

                                End Try
                            Next intMes
                            PBar1.Visible = False

                        End If

                        ' Exhibe reporte
                        Cursor.Current = Cursors.WaitCursor
                        strMsg = "Reporte especial Sierra"
                        ' strMes is the full name of the last month included and is used only in
                        ' the report heading modFiltro.
                        Select Case cmbMes.SelectedIndex
                            Case 0
                                strMes = "Enero"
                            Case 1
                                strMes = "Febrero"
                            Case 2
                                strMes = "Marzo"
                            Case 3
                                strMes = "Abril"
                            Case 4
                                strMes = "Mayo"
                            Case 5
                                strMes = "Junio"
                            Case 6
                                strMes = "Julio"
                            Case 7
                                strMes = "Agosto"
                            Case 8
                                strMes = "Septiembre"
                            Case 9
                                strMes = "Octubre"
                            Case 10
                                strMes = "Noviembre"
                            Case 11
                                strMes = "Diciembre"
                        End Select
                        modFiltro = "Compras a " & strMes & " del " & modAno
                        ' Filtering on aSta = "1" drops row 0 and every unfilled row before the
                        ' view goes to frmImp as report 58; modRep returns to 31 afterwards.
                        strFilSta = "(aSta = " & PreparaStr("1") & ")"
                        davCdxSie.RowFilter = strFilSta
                        modDataView = davCdxSie
                        modRep = 58
                        frmImp.ShowDialog()
                        modRep = 31

                        Cursor.Current = Cursors.Default
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' For each row of datCdx, one stored procedure runs per month for that row's key; the month's
    ''' sum goes into the matching column through Asigna_decMes, and a running annual total and a
    ''' count of non-zero months are kept. vwMov is loaded into datMov2 first because the report 28
    ''' stock calculation filters it in memory.
    ''' </summary>
    Private Sub Carga_ComprasMes()
        ' Carga datos (movimientos) en data view

        strMov2 = "SELECT * FROM vwMov "
        Leer_Mov2()
        davMov2.Sort = "aFec, aNum, aFac"

        ' With no rows in datCdx nothing is computed, and both shared connections stay closed.
        If datCdx.Rows.Count > 0 Then
            intMax = datCdx.Rows.Count
            Parametros_ProgressBar()

            ' These two connections stay open across the whole loop because Leer_Mov and
            ' Calcular_InvFisicoInicial use them without opening them; they are closed and
            ' disposed once every row is done.
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()
            For intI = 0 To datCdx.Rows.Count - 1
                PBar1.PerformStep()

                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)

                    ' There are two Try levels: a failure while computing one row shows a message
                    ' and moves on to the next row instead of ending the loop.
                    Try
                        strClave = CStr(dr1.Item("aCve"))

                        ' Imprime articulos
                        decAnu = 0.00 ' compra anual
                        intKmes = 0 ' meses transcurridos
                        For intMes = 1 To 12
                            ' Each report calls its own procedure. Groups and types pass @Cve a
                            ' second time as a fourth argument; @Tip is strTip and @Mes is the
                            ' month number as text.
                            Select Case modRep
                                Case 28, 79 ' Compra sugerida, compra anual por insumo
                                    strMov = "EXEC sp_CompraMes @Tip, @Cve, @Mes"
                                Case 86 '
                                    strMov = "EXEC sp_CompraMesPrv @Tip, @Cve, @Mes"
                                Case 31 ' grupo
                                    strMov = "EXEC sp_CompraMesGpo @Tip, @Cve, @Mes, @Cve"
                                Case 32 ' tipo
                                    strMov = "EXEC sp_CompraMesTip @Tip, @Cve, @Mes, @Cve"
                            End Select
                            Leer_Mov()

                            '' Cantidad
                            Select Case modRep
                                ' Report 28 always sums quantities, 79 follows intTipCom, and 86,
                                ' 31 and 32 always sum amounts. Compute on an empty result gives
                                ' DBNull, which the Catch turns into 0.
                                Case 28 ' compra sugerida
                                    Try
                                        decMes = datMov.Compute("SUM(aCan)", "")
                                    Catch ex As Exception
                                        decMes = 0.00
                                    End Try

                                Case 79 ' compra por insumo
                                    Try
                                        If intTipCom = 1 Then ' Tipo de compra
                                            decMes = datMov.Compute("SUM(aCan)", "")
                                        Else
                                            decMes = datMov.Compute("SUM(aExt)", "")
                                        End If
                                    Catch ex As Exception
                                        decMes = 0.00
                                    End Try

                                Case 86, 31, 32 ' proveedor, compra por grupo, compra por tipo
                                    Try
                                        decMes = datMov.Compute("SUM(aExt)", "")
                                    Catch ex As Exception
                                        decMes = 0.00
                                    End Try

                            End Select

                            Asigna_decMes()
                            ' Any non-zero month, negative ones included, counts toward intKmes,
                            ' the divisor for the average.
                            decAnu = decAnu + decMes
                            If decMes <> 0.00 Then
                                intKmes = intKmes + 1 ' meses transcurridos
                            End If
                        Next intMes
                        dr1.Item("aTot") = decAnu ' compra anual

                        ' Cálculo del promedio mensual
                        If intKmes <> 0 Then
                            ' Example: months of 10, 0 and 20 give decAnu 30 and intKmes 2, so
                            ' decPrm is 15. With no purchases at all the average is 0 rather than
                            ' a division by zero.
                            decPrm = decAnu / intKmes
                        Else
                            decPrm = 0.00
                        End If

                        If modRep = 28 Then ' compra sugerida
                            ' For report 28 the average is divided by the cmbDias value, e.g. 15 /
                            ' 3 = 5.
                            dr1.Item("aPrm") = decPrm / CInt(cmbDias.SelectedItem.ToString)
                        Else
                            dr1.Item("aPrm") = decPrm
                        End If

                        If modRep = 28 Then ' compra sugerida
                            ' Cálcula inventario fisico inicial
                            Calcular_InvFisicoInicial()

                            ' Calcular_InvFisicoInicial must run first, since decExi is built on
                            ' the opening stock it sets.
                            Calcular_EntradasSalidas()

                            dr1.Item("aExi") = decExi
                            ' The suggestion is the shortfall of the average against stock: aPrm 5
                            ' and decExi 2 give aSug 3. With decExi 7 it is 0, never negative.
                            If dr1.Item("aPrm") > decExi Then
                                dr1.Item("aSug") = dr1.Item("aPrm") - decExi
                            Else
                                dr1.Item("aSug") = 0
                            End If

                        End If

                    Catch Ex As Exception
                        MessageBox.Show(Ex.Message.ToString)
                    End Try

                Catch Ex As Exception
                    MessageBox.Show(Ex.Message.ToString)
                End Try
            Next intI

            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
            PBar1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Looks up the opening stock in vwIfi2 for the warehouse code in txtAlo followed by strClave,
    ''' using the already open cnnBDOpeIni. The rows are read after the Finally; if the query failed
    ''' or returned nothing, that read throws and the stock is taken as 0.
    ''' </summary>
    Private Sub Calcular_InvFisicoInicial()

        Try
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = @Clave"
            dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)
            dapIni.SelectCommand.Parameters.AddWithValue("@Clave", ValorParam(txtAlo.Text + strClave))
            dasIni = New DataSet
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If Not dasIni Is Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
        End Try
        Try
            dr3 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr3.Item("Ini")
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try

    End Sub

    ''' <summary>
    ''' Opening balance for the current key: opening stock plus entries minus exits. Each sum comes
    ''' from datMov2 with the filter the matching Filtro_* helper leaves in strFiltro, and the
    ''' result is written to aSic on dr4, which must already point at the target row.
    ''' </summary>
    Private Sub Calcular_CanSaldoInicial()

        Filtro_EntradaInicial()
        Try
            decCanEntIni = datMov2.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decCanEntIni = 0.00
        End Try

        Filtro_SalidaInicial()
        Try
            decCanSalIni = datMov2.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decCanSalIni = 0.00
        End Try

        dr4.Item("aSic") = (decCanInvFisicoInicial + decCanEntIni) - decCanSalIni

    End Sub

    ''' <summary>
    ''' Stock on hand for the current key: decIni combines opening stock with the opening-balance
    ''' entry and exit fields, then this call's entries are added and its exits subtracted. Example:
    ''' opening 10, entries 4 and exits 6, with both opening-balance fields at 0, give decExi 10 + 4
    ''' - 6 = 8.
    ''' </summary>
    Private Sub Calcular_EntradasSalidas()

        ' Entries are movement types C, E and N, and exits are F, S, D, T, V, M, K and P, each
        ' filtered to strClave. When nothing matches, Compute yields DBNull, which the Catch turns
        ' into 0.
        Filtro_Entrada()
        Try
            decEnt = datMov2.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decEnt = 0.00
        End Try

        Filtro_Salida()
        Try
            decSal = datMov2.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decSal = 0.00
        End Try

        decIni = (decCanInvFisicoInicial + decCanEntIni) - decCanSalIni
        decExi = (decIni + decEnt) - decSal

    End Sub

    ''' <summary>
    ''' Sets the date window for the opening-balance sums. datFecha1 is the first day of modAno, and
    ''' datFecha2 carries the month and day of dtpFechaFin into modAno. When the two differ,
    ''' datFecha2 moves to the day before dtpFechaIni.
    ''' </summary>
    Private Sub Filtro_EntradaInicial()

        datFecha1 = DateSerial(modAno, "01", "01")
        strFec1 = modAno & "0101"
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString.Trim
        datFecha2 = DateSerial(modAno, Mid(strFec2, 5, 2), Mid(strFec2, 7, 2))
        If datFecha1 <> datFecha2 Then
            strFec2 = Format(dtpFechaIni.Value.Date.AddDays(-1), "yyyyMMdd").ToString
            datFecha2 = DateSerial(modAno, Mid(strFec2, 5, 2), Mid(strFec2, 7, 2))
        End If
        ' Prepara_Filtro uses the name pattern only when txtNombre has text, and it matches aNom
        ' by prefix.
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & PreparaStr("N") & ")"
        ' With txtSel blank, Val gives 0, so this SUBSTRING(aSel,0,1) term is built but
        ' Prepara_Filtro leaves it out. For "004" it tests character 4 of aSel.
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()

    End Sub

    Private Sub Filtro_Entrada()

        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & PreparaStr("N") & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()

    End Sub

    Private Sub Filtro_SalidaInicial()

        datFecha1 = DateSerial(modAno, "01", "01")
        strFec1 = modAno & "0101"
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString.Trim
        datFecha2 = DateSerial(modAno, Mid(strFec2, 5, 2), Mid(strFec2, 7, 2))
        If datFecha1 <> datFecha2 Then
            strFec2 = Format(dtpFechaIni.Value.Date.AddDays(-1), "yyyyMMdd").ToString
            datFecha2 = DateSerial(modAno, Mid(strFec2, 5, 2), Mid(strFec2, 7, 2))
        End If
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR " & _
                    "aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & " OR " & _
                    "aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR " & _
                    "aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()

    End Sub

    Private Sub Filtro_Salida()

        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR " & _
                    "aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & " OR " & _
                    "aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR " & _
                    "aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()

    End Sub

    ''' <summary>
    ''' Builds the sales filter: types F, K and V for the current key, combined by Prepara_Filtro in
    ''' the same way as the other helpers.
    ''' </summary>
    Private Sub Filtro_Venta()

        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("V") & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"

        Prepara_Filtro()

    End Sub

    ''' <summary>
    ''' Joins the pieces with AND in the order name, key, type, selection. The name goes in only
    ''' when txtNombre has text, and the selection only when Val(txtSel) &gt;= 1. Example: an empty
    ''' name, key K and txtSel "004" give (aIns = 'K') AND (aTip = ...) AND (SUBSTRING(aSel,4,1) =
    ''' '1').
    ''' </summary>
    Private Sub Prepara_Filtro()

        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If strFilIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If
        If strFilTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If
        If Val(txtSel.Text) >= 1 Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies decMes into the column for month intMes on dr1 (1 = Ene through 12 = Dic). Any other
    ''' value leaves the row unchanged, so the caller must set both fields first.
    ''' </summary>
    Private Sub Asigna_decMes()
        Select Case intMes
            Case 1
                dr1.Item("Ene") = decMes
            Case 2
                dr1.Item("Feb") = decMes
            Case 3
                dr1.Item("Mar") = decMes
            Case 4
                dr1.Item("Abr") = decMes
            Case 5
                dr1.Item("May") = decMes
            Case 6
                dr1.Item("Jun") = decMes
            Case 7
                dr1.Item("Jul") = decMes
            Case 8
                dr1.Item("Ago") = decMes
            Case 9
                dr1.Item("Sep") = decMes
            Case 10
                dr1.Item("Oct") = decMes
            Case 11
                dr1.Item("Nov") = decMes
            Case 12
                dr1.Item("Dic") = decMes
        End Select
    End Sub

    ''' <summary>
    ''' Typing in the name box only refilters rows already computed; it never reruns the monthly
    ''' queries.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' The days value divides the average for report 28, so a change recomputes every row in
    ''' quantities rather than just refiltering.
    ''' </summary>
    Private Sub cmbDias_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDias.SelectedIndexChanged
        If bLoad = False Then
            Cursor.Current = Cursors.WaitCursor
            intTipCom = 1
            Carga_ComprasMes()
            Procesa_grid()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Switches report 79 between quantities and amounts and recomputes all rows; this handler
    ''' ignores bLoad.
    ''' </summary>
    Private Sub chkImp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImp.CheckedChanged
        If chkImp.Checked = True Then
            intTipCom = 0 ' Compras en costos
            modTipCom = 0 ' Compras en costos
        Else
            intTipCom = 1 ' Compras en cantidades
            modTipCom = 1 ' Compras en cantidades
        End If
        Cursor.Current = Cursors.WaitCursor
        Carga_ComprasMes()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub txtImp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImp.TextChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' The group is looked up only once the text is as long as MaxLength; shorter text is treated
    ''' as still being typed. An unknown key beeps, flags the box and keeps focus there without
    ''' refiltering.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                txtGpo.Focus()
            Else
                Procesa_grid()
                ErrorProv.SetError(txtGpo, "")
                txtSel.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        ' Enter or Down left-pads the entry to three digits, e.g. "7" becomes "007"; that changes
        ' the text and can trigger the lookup above.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso Len(txtGpo.Text) <> 0 Then
            ' Formatea cadena
            txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        ' Enter, Tab and Escape are swallowed, while digits and control characters such as
        ' Backspace pass through. Any other typed character is blocked.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            ' Do nothing
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'do nothing
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the same lookup rule as the group box. A known selection refilters and moves focus
    ''' to the name box, and Leer_Sel keeps its description for the report subtitle.
    ''' </summary>
    Private Sub txtSel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSel.TextChanged
        If Len(txtSel.Text) = txtSel.MaxLength Then
            Leer_Sel()
            If bolExisteSel = False Then
                Beep()
                ErrorProv.SetError(txtSel, "No existe la selección")
                txtSel.Focus()
            Else
                Procesa_grid()
                ErrorProv.SetError(txtSel, "")
                txtNombre.Focus()
            End If
        End If
    End Sub

    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso Len(txtSel.Text) <> 0 Then
            ' Formatea cadena
            txtSel.Text = StrDup(3 - Len(txtSel.Text), "0") & txtSel.Text
        End If
    End Sub

    Private Sub txtSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSel.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            ' Do nothing
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'do nothing
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A valid warehouse code refilters and moves focus to the group box. The grid filter does not
    ''' use txtAlo; the code feeds the opening-stock lookup in Calcular_InvFisicoInicial.
    ''' </summary>
    Private Sub txtAlo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlo.TextChanged
        If Len(txtAlo.Text) = txtAlo.MaxLength Then
            Leer_Almacen()
            If bolExisteAlm = False Then
                Beep()
                ErrorProv.SetError(txtAlo, "No existe el almacen")
                txtAlo.Focus()
            Else
                Procesa_grid()
                ErrorProv.SetError(txtAlo, "")
                txtGpo.Focus()
            End If
        End If
    End Sub

    Private Sub txtAlo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlo.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso Len(txtAlo.Text) <> 0 Then
            ' Formatea cadena
            txtAlo.Text = StrDup(3 - Len(txtAlo.Text), "0") & txtAlo.Text
        End If
    End Sub

    Private Sub txtAlo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlo.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            ' Do nothing
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'do nothing
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The lookup dialog leaves its choice in modClaveAlm, and an empty value means nothing was
    ''' chosen. Assigning txtAlo.Text also fires txtAlo_TextChanged, which runs its own lookup once
    ''' the length reaches MaxLength.
    ''' </summary>
    Private Sub mnuConAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        frmConAlm.ShowDialog()
        If modClaveAlm = "" Then
            txtAlo.Focus()
        Else
            txtAlo.Text = modClaveAlm
            Procesa_grid()
            Leer_Almacen()
            txtNombre.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sets bolExisteAlm when OpeAlm has a row for the code in txtAlo, and keeps that row's second
    ''' column as strNomAlm. In Finally, the reader is closed before the connection, and cnnBDOpe is
    ''' disposed, so each later user sets its connection string again.
    ''' </summary>
    Private Sub Leer_Almacen()

        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            cmdAlm.Parameters.AddWithValue("@Clave", ValorParam(txtAlo.Text))
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows = True Then
                If darAlm.Read Then
                    Try
                        strNomAlm = darAlm.GetString(1).Trim
                    Catch ex As Exception

                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message().ToString())
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the warehouse menu: an empty modClaveGpo means the dialog was
    ''' left without a choice.
    ''' </summary>
    Private Sub cmnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        frmConGpo.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Procesa_grid()
            Leer_Gpo()
            txtNombre.Focus()
        End If
    End Sub

    ''' <summary>
    ''' An empty modClaveSel means no selection was chosen. Otherwise the key is shown, the grid is
    ''' refiltered and the selection's description is read for the subtitle.
    ''' </summary>
    Private Sub mnuConSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSel.Click
        modAc = 0
        frmConSel.ShowDialog()
        If modClaveSel = "" Then
            txtSel.Focus()
        Else
            txtSel.Text = modClaveSel
            Procesa_grid()
            Leer_Sel()
            txtGpo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Click and double click both copy the current row's key, name and aUco into module fields and
    ''' keep that row highlighted. With no current row, nothing happens.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            Asigna_campos()
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Refilters davCdx, rebinds it to the grid and highlights the first row whenever the grid has
    ''' a current row.
    ''' </summary>
    Private Sub Procesa_grid()

        ' Procesa filtro
        Ejecuta_Filtro()
        grdCdx.DataSource = davCdx
        If grdCdx.CurrentRowIndex <> -1 Then
            ' Asigna campos
            grdCdx.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Builds the grid RowFilter from the controls and also stores it in modStrFiltro. Type codes
    ''' are compared with the combo index as text, so index 2 matches aTip = '2', while index 5
    ''' means no type filter.
    ''' </summary>
    Private Sub Ejecuta_Filtro()

        strTip = "C"

        ' The name is a prefix match on aDes, built from the escaped text followed by the
        ' wildcard.
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr(cmbTip.SelectedIndex.ToString()) & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        ' The amount threshold applies to the suggestion (aSug) for report 28 and to the annual
        ' total (aTot) for every other report. A blank or non-numeric amount counts as 0.
        If modRep = 28 Then ' Compra sugerida
            ' Str puts a leading space before non-negative numbers, e.g. Str(Val("12.5")) is "
            ' 12.5", and PreparaStr trims it. When cmbSigno shows >=, the result is (aTot
            ' >='12.5').
            strFilImp = "(aSug " & cmbSigno.Text & "" & PreparaStr(Str(Val(txtImp.Text))) & ")"
        Else
            strFilImp = "(aTot " & cmbSigno.Text & "" & PreparaStr(Str(Val(txtImp.Text))) & ")"
        End If

        ' Example: name "TOR" (when escaping leaves it unchanged), type index 2, txtSel blank,
        ' group "003", sign >= and amount 0 give (aDes LIKE 'TOR*') AND (aTip = '2') AND (aGpo =
        ' '003') AND (aTot >='0').
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If cmbTip.SelectedIndex <> 5 Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If
        If Val(txtSel.Text) >= 1 Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If
        If Len(txtGpo.Text) > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If
        If cmbSigno.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilImp
            Else
                strFiltro = strFiltro & " AND " & strFilImp
            End If
        End If

        ' Setting RowFilter on davCdx changes the DefaultView of datCdx, which is the same view
        ' frmImp later receives through modDataView.
        davCdx.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub

    ''' <summary>
    ''' Reads the row through davCdx at the grid's current index; the two line up because the grid
    ''' is bound to that view. Some views have no aUco, so a failure there leaves modClaveUco empty,
    ''' while a missing aCve or aDes, or no current row, throws to the caller.
    ''' </summary>
    Private Sub Asigna_campos()

        ' Captura POR ID DE PROVEEDOR
        modClaveIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").Trim
        modClaveNom = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes").Trim
        Try
            modClaveUco = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco").Trim
        Catch ex As Exception
            modClaveUco = ""
        End Try
        intS = grdCdx.CurrentRowIndex

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(grdCdx, "Doble click en registro para insertar" & Chr(13) & _
                                                "Click en columna para ordenar")

    End Sub

    ''' <summary>
    ''' Loads strCdx into datCdx, makes davCdx its DefaultView and binds that to the grid; if there
    ''' is a current row, row 0 is selected and its fields are captured. When Fill fails, the error
    ''' is shown and datCdx and the grid keep their previous contents.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx
                If grdCdx.CurrentRowIndex <> -1 Then
                    ' Asigna campos
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                    Asigna_campos()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs strMov for strClave and month intMes on the open cnnBDOpeMov and leaves the result in
    ''' datMov. A new command carrying the three parameters is built on every call.
    ''' </summary>
    Private Sub Leer_Mov()

        Try
            dapMov.SelectCommand = New SqlCommand(strMov, cnnBDOpeMov)
            dapMov.SelectCommand.Parameters.AddWithValue("@Tip", ValorParam(strTip))
            dapMov.SelectCommand.Parameters.AddWithValue("@Cve", ValorParam(strClave))
            dapMov.SelectCommand.Parameters.AddWithValue("@Mes", ValorParam(CStr(intMes)))
            dasMov = New DataSet
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If Not dasMov Is Nothing Then
                davMov = New DataView
                davMov = dasMov.Tables("tblMov").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs strMov2 on its own short-lived connection and replaces datMov2 and davMov2, so the
    ''' caller must set strMov2 first.
    ''' </summary>
    Private Sub Leer_Mov2()

        Try
            cnnBDOpeMov2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov2.Open()
            dapMov2.SelectCommand = New SqlCommand(strMov2, cnnBDOpeMov2)
            dasMov2 = New DataSet
            dapMov2.Fill(dasMov2, "tblMov2")
            datMov2 = dasMov2.Tables("tblMov2")
            If Not dasMov2 Is Nothing Then
                davMov2 = New DataView
                davMov2 = dasMov2.Tables("tblMov2").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov2.Dispose()
            dasMov2.Dispose()
            cnnBDOpeMov2.Close()
            cnnBDOpeMov2.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sets bolExisteGpo when OpeGpo has the code in txtGpo, and stores its second column in
    ''' strGpoDes, which is left empty if that column cannot be read as a string.
    ''' </summary>
    Private Sub Leer_Gpo()
        bolExisteGpo = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Clave", ValorParam(txtGpo.Text))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows = True Then
                If darGpo.Read Then
                    Try
                        strGpoDes = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        strGpoDes = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message().ToString())
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the group lookup, bolExisteSel is set as soon as the reader has rows, even if reading
    ''' the description fails.
    ''' </summary>
    Private Sub Leer_Sel()
        bolExisteSel = False
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM OpeSel WHERE OpeSel_Clave = @Clave"
            cmdSel = New SqlCommand(strSel, cnnBDOpeSel)
            cmdSel.Parameters.AddWithValue("@Clave", ValorParam(txtSel.Text))
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader
            If darSel.HasRows = True Then
                If darSel.Read Then
                    Try
                        strSelDes = darSel.GetString(1).Trim
                    Catch ex As Exception
                        strSelDes = ""
                    End Try
                End If
                bolExisteSel = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message().ToString())
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Limits both date pickers to the first and last OpeDoc dates and selects that whole range.
    ''' When OpeDoc is empty the scalar is DBNull, CDate throws, and Today is used for that end.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = CDate(cmdFec.ExecuteScalar())
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = CDate(cmdFec.ExecuteScalar())
            Catch ex As Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
            dtpFechaIni.Value = datFecha1
            dtpFechaFin.Value = datFecha2
        Catch ex As Exception

        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the type list from vwTipos into davTip, then calls Carga_CmbTip to fill the combo from
    ''' it.
    ''' </summary>
    Private Sub Cargar_CmbTip()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDOpe)
            dasTip = New DataSet
            dapTip.Fill(dasTip, "tblTip")
            datTip = dasTip.Tables("tblTip")
            If Not dasTip Is Nothing Then
                davTip = New DataView
                davTip = dasTip.Tables("tblTip").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        Carga_CmbTip()

    End Sub

    Private Sub Carga_CmbTip()

        cmbTip.Items.Clear()
        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables("tblTip").Rows(intI)
                cmbTip.Items.Add(dr1.Item("ades"))
            Catch ex As Exception

            End Try
        Next
        cmbTip.Items.Add("Todos")

    End Sub

    ''' <summary>
    ''' Resets every filter control. cmbDias takes index CInt(modDias) - 1, so modDias must hold a
    ''' plain number such as "3" (index 2), and Limite_Fechas resets the date range from OpeDoc.
    ''' </summary>
    Private Sub Inicializar_filtros()

        txtNombre.Text = ""
        txtGpo.Text = ""
        txtSel.Text = ""
        modGpo = ""
        modNomGpo = ""
        cmbSigno.SelectedIndex = 2 ' >=
        cmbDias.SelectedIndex = CInt(modDias) - 1
        txtImp.Text = "0"
        chkImp.Checked = False
        cmbTip.SelectedIndex = modTip
        Limite_Fechas()

    End Sub

    ''' <summary>
    ''' Quotes a value for a DataView filter: a blank value gives the bare word NULL; otherwise
    ''' single quotes are doubled and the trimmed result is wrapped in quotes, e.g. O'Neil becomes
    ''' 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, Chr(39), Chr(39) & Chr(39))
        Return (Chr(39) & strValor.Trim & Chr(39))
    End Function

    ''' <summary>
    ''' Gives the value for a SqlCommand parameter: Nothing or blank becomes DBNull.Value, and
    ''' anything else is sent trimmed.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Sets the range 0 to intMax in steps of 1. Callers call PerformStep once per item, so intMax
    ''' must equal the loop length, and they hide the bar when done.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Rebuilds dasCdxSie and davCdxSie from strCdxSie on its own connection; the caller checks
    ''' davCdxSie.Count before using the rows.
    ''' </summary>
    Private Sub Carga_grid()
        ' Carga movimientos en data view
        Try
            dasCdxSie.Clear()
            cnnBDCdxSie.ConnectionString = modstrcnnBDOpe
            cnnBDCdxSie.Open()
            dapCdxSie.SelectCommand = New SqlCommand(strCdxSie, cnnBDCdxSie)
            dasCdxSie = New DataSet
            dapCdxSie.Fill(dasCdxSie, "tabCdxSie")
            datCdxSie = dasCdxSie.Tables("tabCdxSie")
            If Not dasCdxSie Is Nothing Then
                davCdxSie = New DataView
                davCdxSie = dasCdxSie.Tables("tabCdxSie").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxSie.Dispose()
            dasCdxSie.Dispose()
            cnnBDCdxSie.Close()
            cnnBDCdxSie.Dispose()
        End Try

    End Sub

End Class
