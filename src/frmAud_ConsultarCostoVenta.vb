' Builds a cost-of-sales table for the year up to the month chosen in cmbMes, with one grid row
' each for opening inventory, purchases, closing inventory, optional sales, cost of sales and its
' percentage, and optional invoiced cost with its percentage, across twelve month columns and a
' total. The toolbar drives the flow. Calcular_CostoVenta loads the grid template and the group
' and warehouse views, turns rows flagged aScv = "1" into SQL filter strings, runs one SUM query
' per month and row, and appends each row through Carga_Vista from the shared vCto vector.
' Calcular_Costo then turns the scalars left by the last calculation into module-level values
' before the report form is shown. Toolbar button 8 being enabled marks the figures as stale:
' every option change enables it and a finished calculation disables it. Fields such as strCve,
' intI, cnnBDOpe and the month vectors are shared between methods, so each method reassigns them
' before use.
Imports System.Data.SqlClient
Partial Public Class frmAud_ConsultarCostoVenta

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#Region "DECLARACIONES"
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' cnnBDOpe is the connection most methods here use; each one sets its connection string, opens
    ''' it and closes it, so only one method may hold it open at a time.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpeCdxIns As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDOpeCdx3 As New SqlConnection
    Private cnnBDOpeIni As New SqlConnection
    Private cnnBDOpeMov As New SqlConnection
    Private cnnBDOpeMov2 As New SqlConnection
    Private cnnBDOpeGpo As New SqlConnection
    Private cnnBDOpeSel As New SqlConnection
    Private cnnBDOpeFec As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection
    Private dapOpe As New SqlDataAdapter
    Private dasOpe As New DataSet
    Private darOpe As SqlDataReader
    Private cmdOpe As New SqlCommand
    Private davOpe As New DataView
    Private strOpe As String
    Private dapPrm As New SqlDataAdapter
    Private dasPrm As New DataSet
    Private darPrm As SqlDataReader
    Private cmdPrm As New SqlCommand
    Private strPrm As String
    Private strPrmReg As String = "0001"
    Private dapIni As New SqlDataAdapter
    Private dasIni As New DataSet
    Private cmdIni As New SqlCommand
    Private strIni As String
    Private davIni As New DataView
    Private datIni As New DataTable
    Private darIni As SqlDataReader
    Private dapNum As New SqlDataAdapter
    Private dasNum As New DataSet
    Private cmdNum As New SqlCommand
    Private strNum As String
    Private davNum As New DataView
    Private datNum As New DataTable
    Private darNum As SqlDataReader
    Private dapAlm As New SqlDataAdapter
    Private cmdAlm As New SqlCommand
    Private darAlm As SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String
    Private davAlm As New DataView
    Private datAlm As New DataTable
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
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlCommand
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private darCdx As SqlDataReader
    Private dapCdx3 As New SqlDataAdapter
    Private dasCdx3 As New DataSet
    Private cmdCdx3 As New SqlCommand
    Private strCdx3 As String
    Private davCdx3 As New DataView
    Private datCdx3 As New DataTable
    Private darCdx3 As SqlDataReader
    Private dapMov As New SqlDataAdapter
    Private dasMov As New DataSet
    Private cmdMov As New SqlCommand
    Private strMov As String
    Private davMov As New DataView
    Private datMov As New DataTable
    Private darMov As SqlDataReader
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
    Private davGpo As New DataView
    Private datGpo As New DataTable
    Private cmdSum As New SqlCommand
    Private strSum As String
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
    ''' <summary>
    ''' frmImp is created once and shown modally for every report and chart; what it prints is
    ''' chosen through module-level fields set just before ShowDialog.
    ''' </summary>
    Private frmImp As New frmAud_ImpReportes
    Private frmConGpo As New frmAud_ConsultaGrupos
    Private frmConSel As New frmAud_ConsultaSelecciones
    Private frmConAlm As New frmAud_ConsultarAlmacen
    Private frmConCli As New frmAud_ConsultarClientes
    Private frmConPrv As New frmAud_ConsultarProveedores
    Private frmMsgCalculando As New frmAud_Calculando
    Private claRegSeg As New claseRegistraSeguridad
    Private dr1, dr2, dr3, dr4, dr5 As DataRow
    Private bolExisteIns, BolExisteBas, bolExisteGpo, bolExisteSel, bolExisteAlm, bolNull, bolLoad As Boolean
    Private bolExisteNum, bolExisteRegistro As Boolean

    Private intI, intJ, intReg, intMes, intKmes, intMax, intTipCom, intS, intTip, intFacs As Integer
    Private intMaxMes As Integer
    Private intK As Integer
    Private intKontG, intKontA As Integer
    Private decSub, decIva, decTot, decIvaIns As Decimal
    Private decMes, decAnu, decCanInvFisicoInicial, decCanEntIni, decCanSalIni As Decimal
    Private decEnt, decSal, decVta, decExi, decIni, decPrm, decDif As Decimal
    Private strClave, strGpoDes, strSelDes, strNomImg, strTip1, strTip2, strFilIns As String
    Private strRepA As String
    Private strFiltro, strFilNombre, strFilTip, strFilGpo, strFilCam, strFilMes, strFilSel As String
    Private strFilMov, strFilFecha, strFilRad, strFilImp, strMsg, strFiltroA As String
    Private strFilAlo, strFilAld, strFilZro, strFilNum As String
    Private strFechaIni, strFechaFin As String
    Private datFecha1, datFecha2 As DateTime
    Private strFec1, strFec2, strNomAlm, strNomNum, strNomAlmD As String
    Private strReg, strCve, strFilAlm, strMes As String
    Private strFilSta, strDes As String
    Private decSubtotal, decTotal As Decimal
    Private decInvIni, decInvFin, decCom, decFac, decPor, decCto As Decimal
    Private decCanAlm, decCtoAlm As Decimal
    Private decTem As Decimal
    Private decCtoFac, decPorFac As Decimal
    ''' <summary>
    ''' The vectors the calculation uses are indexed 1 to 12 for January to December and 13 for the
    ''' total column; slot 0 is never read or written by the methods in this class.
    ''' </summary>
    Private vCan(13), vImp(13), vInvIni(13), vInvFin(13), vCom(13), vCto(13) As Decimal
    Private vFac(13), vCtoVta(13) As Decimal
    Private strVecGpo, strVecAlm As String
    Private strScv As String
    Private Dg As DataGridTableStyle
    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader
#End Region

#Region "PROCEDIMIENTOS"

    ''' <summary>
    ''' Shows the logo, reads the parameter record, resets the options to the current month with
    ''' every box unchecked, and fills the grid with zero-valued rows; bolLoad is true only during
    ''' this sequence.
    ''' </summary>
    Private Sub frmAud_ConsultarCostoVenta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Module-level keys and the sort and group names are cleared each time the form loads.
        modClaveIns = ""
        modClave = ""
        bolLoad = True
        Leer_Parametros()
        Inicializar_filtros()
        Tool_tips()
        modStrSort = ""
        strGpoDes = ""
        strSelDes = ""
        modNomGpo = ""

        ' Keeps the grid's first table style so that sorting can be switched off once the rows are
        ' in place.
        Dg = Me.grdCdx.TableStyles(0)

        Exhibe_grid()

        bolLoad = False
        Dg.AllowSorting = False
        cmbMes.Focus()
    End Sub

    ''' <summary>
    ''' Dispatches toolbar buttons by position. 2 resets the options and blanks the grid, 4 prints
    ''' the report, 6 prints a chart of the selected row, 8 recalculates and 10 opens the assignment
    ''' dialog; positions not listed do nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor

                Inicializar_filtros()
                Exhibe_grid()
                Cursor.Current = Cursors.Default
            Case 4
                Cursor.Current = Cursors.WaitCursor
                ' Button 8 being enabled means an option changed since the last calculation, so
                ' the figures are recalculated first; otherwise the values left by the previous
                ' calculation are printed.
                If tbaPrincipal.Buttons(8).Enabled = True Then
                    Calcular_CostoVenta()
                    ' Calcular_CostoVenta exits early when no group or no warehouse is flagged,
                    ' leaving the matching filter string empty; the report is then cancelled with
                    ' a message.
                    If strFilGpo = "" Then
                        Beep()
                        MessageBox.Show("No está asignado ningún grupo", "No hay grupos asignados...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    If strFilAlm = "" Then
                        Beep()
                        MessageBox.Show("No está asignado ningún almacén", "No hay almacenes asignados...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If

                ' Annual mode prints report 65, or 63 when the summary box chkRes is checked,
                ' which chkRepAnu_CheckedChanged allows only in annual mode; monthly mode prints
                ' 64. Calcular_Costo must run before the dialog opens because it fills the module
                ' values the report prints.
                If chkRepAnu.Checked = True Then
                    If chkRes.Checked = False Then
                        modFiltros = "Costo de Venta del " & modAno & "    " & mFilGpo & "   " & mFilAlm
                        Calcular_Costo()
                        modRep = 65
                        modDataView = davCdx
                        frmImp.ShowDialog()
                    Else
                        modFiltros = "Costo de Venta Anual a " & cmbMes.SelectedItem & " del " & modAno & "    " & mFilGpo & "   " & mFilAlm
                        Calcular_Costo()
                        modRep = 63
                        modDataView = davCdx
                        frmImp.ShowDialog()
                    End If
                Else
                    modFiltros = "Costo de Venta " & cmbMes.SelectedItem & " del " & modAno & "     " & mFilGpo & "   " & mFilAlm
                    Calcular_Costo()
                    modRep = 64
                    frmImp.ShowDialog()
                End If
                ' strTipo and strActividad are shared fields read by Registra_seguridad, so they
                ' are set just before the call.
                strTipo = "R"
                strActividad = "Reporte: Costo de Venta " & modFiltros
                Registra_seguridad()
                Cursor.Current = Cursors.Default
            Case 6
                'gráfica
                Cursor.Current = Cursors.WaitCursor
                ' After a fresh calculation the cursor moves to row 4 of davCdx. Row 0 is the
                ' blank template row from Cargar_Vista.
                If tbaPrincipal.Buttons(8).Enabled = True Then
                    Calcular_CostoVenta()
                    grdCdx.CurrentRowIndex = 4
                End If
                modFecImp = Today.ToShortDateString
                ' davCdx2 ends up holding the same DataView object as davCdx, not a copy. The
                ' RowFilter set below therefore also filters the grid, and it is cleared through
                ' davCdx after the dialog closes.
                intS = grdCdx.CurrentRowIndex
                davCdx2 = New DataView
                davCdx2 = davCdx
                grdCdx.CurrentRowIndex = intS

                ' The chart is limited to rows whose aCve equals the selected row's key. For
                ' example, selecting key 06 gives the filter (aCve = '06') and the title COSTO DE
                ' VENTAS. The blank separator keys 05 and 08 get an empty title.
                strCve = davCdx.Item(grdCdx.CurrentRowIndex)("aCve").ToString.Trim
                strFiltro = "(aCve = " & PreparaStr(davCdx.Item(grdCdx.CurrentRowIndex)("aCve").ToString.Trim) & ")"

                Select Case strCve
                    Case "01"
                        modTit = "INVENTARIO INICIAL"
                    Case "02"
                        modTit = "COMPRAS"
                    Case "03"
                        modTit = "INVENTARIO FINAL"
                    Case "04"
                        modTit = "VENTAS"
                    Case "06"
                        modTit = "COSTO DE VENTAS"
                    Case "07"
                        modTit = "% COSTO DE VENTAS"
                    Case "09"
                        modTit = "COSTO DE VENTAS FACTURADO"
                    Case "10"
                        modTit = "% COSTO DE VENTAS FACTURADO"
                    Case Else
                        modTit = ""
                End Select

                davCdx2.RowFilter = strFiltro

                modFiltros = "Costo de Venta Anual a " & cmbMes.SelectedItem & " del " & modAno & "    " & mFilGpo & "   " & mFilAlm
                modRep = 66
                modDataView = davCdx2
                frmImp.ShowDialog()

                davCdx.RowFilter = ""

                strTipo = "R"
                strActividad = "Reporte: gráfica Costo de Venta" & modFiltros
                Registra_seguridad()
                Cursor.Current = Cursors.Default
            ' Recalculates; Calcular_CostoVenta then disables this button until an option changes
            ' again.
            Case 8
                Cursor.Current = Cursors.WaitCursor
                Calcular_CostoVenta()
                Cursor.Current = Cursors.Default
            ' When the assignment dialog closes, both the print and calculate buttons are enabled,
            ' so the next report or chart recalculates instead of reusing earlier figures.
            Case 10
                Cursor.Current = Cursors.WaitCursor
                Dim claAsignarCtoVta As New frmAud_AsignarCtoVta
                claAsignarCtoVta.ShowDialog()
                tbaPrincipal.Buttons(4).Enabled = True
                tbaPrincipal.Buttons(8).Enabled = True
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' Highlights the whole current row on click or double click; -1 means the grid has no current
    ''' row.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Turns the scalars left by Calcular_CostoVenta into the values the report prints. Cost of
    ''' sales is opening inventory plus purchases minus closing inventory, each rounded to two
    ''' places first. For example, 1000 + 500 - 700 gives 800, and sales of 2000 give 800 / 2000 *
    ''' 100 = 40, printed as 40.00%. Zero or negative sales give 0% instead of a division.
    ''' </summary>
    Private Sub Calcular_Costo()

        decInvIni = Math.Round(decInvIni, 2)
        decCom = Math.Round(decCom, 2)
        decInvFin = Math.Round(decInvFin, 2)
        decCto = decInvIni + decCom - decInvFin
        decCto = Math.Round(decCto, 2)

        decFac = Math.Round(decFac, 2)
        If decFac > 0 Then
            decPor = decCto / decFac * 100
        Else
            decPor = 0
        End If
        decPor = Math.Round(decPor, 2)

        ' decCtoFac keeps its previous value when the invoiced-cost option is off, because
        ' Calcular_CostoVenta assigns it only inside that option.
        decCtoFac = Math.Round(decCtoFac, 2)
        If decFac > 0 Then
            decPorFac = decCtoFac / decFac * 100
        Else
            decPorFac = 0
        End If
        decPorFac = Math.Round(decPorFac, 2)

        ' With Ventas unchecked, sales and their percentage are zeroed so the report prints no
        ' sales figures. decPorFac has already been computed from decFac, the month's own sales,
        ' which Calcular_CostoVenta reads whether Ventas is checked or not.
        If chkVta.Checked = True Then
            mMsgVta = "VENTAS"
        Else
            mMsgVta = ""
            decVta = 0
            decPor = 0
            decFac = 0
        End If

        If chkCtoVta.Checked = True Then
            mMsgCtoVtaFac = "CTO VTA FAC"
        Else
            mMsgCtoVtaFac = ""
        End If

        ' Publishes the rounded figures in module-level fields, since frmImp is shown without
        ' arguments.
        mdecInvIni = decInvIni
        mdecInvFin = decInvFin
        mdecCom = decCom
        mdecFac = decFac
        mdecPor = decPor
        mstrPor = Format(mdecPor, "##0.00").ToString & "%"
        mdecCto = decCto

        mdecCtoFac = decCtoFac
        mdecPorFac = decPorFac
        mstrPorFac = Format(mdecPorFac, "##0.00").ToString & "%"

    End Sub

    ''' <summary>
    ''' Builds the opening-inventory query for month intMes. Month m sums column aE of m - 1, so
    ''' January reads aE00 and March reads aE02, the same column the closing query reads for the
    ''' previous month. A month outside 1 to 12 leaves strSum empty, and running it fails into the
    ''' caller's catch, which gives zero.
    ''' </summary>
    Private Sub Asigna_strSumInvIni()
        Select Case intMes
            Case 1
                'E00
                strSum = "SELECT SUM(aE00) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 2
                'E01
                strSum = "SELECT SUM(aE01) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 3
                'E02
                strSum = "SELECT SUM(aE02) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 4
                'E03
                strSum = "SELECT SUM(aE03) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 5
                'E04
                strSum = "SELECT SUM(aE04) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 6
                'E05
                strSum = "SELECT SUM(aE05) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 7
                'E06
                strSum = "SELECT SUM(aE06) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 8
                'E07
                strSum = "SELECT SUM(aE07) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 9
                'E08
                strSum = "SELECT SUM(aE08) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 10
                'E09
                strSum = "SELECT SUM(aE09) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 11
                'E10
                strSum = "SELECT SUM(aE10) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 12
                'E11
                strSum = "SELECT SUM(aE11) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case Else
                strSum = ""
        End Select
    End Sub

    ''' <summary>
    ''' Builds the closing-inventory query for month intMes: month m sums column aE of m, so March
    ''' reads aE03. Both inventory queries filter vwIfiCif by the warehouse and group strings, which
    ''' must be non-empty or the WHERE clause is malformed.
    ''' </summary>
    Private Sub Asigna_strSumInvFin()
        Select Case intMes
            Case 1
                'E01
                strSum = "SELECT SUM(aE01) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 2
                'E02
                strSum = "SELECT SUM(aE02) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 3
                'E03
                strSum = "SELECT SUM(aE03) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 4
                'E04
                strSum = "SELECT SUM(aE04) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 5
                'E05
                strSum = "SELECT SUM(aE05) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 6
                'E06
                strSum = "SELECT SUM(aE06) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 7
                'E07
                strSum = "SELECT SUM(aE07) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 8
                'E08
                strSum = "SELECT SUM(aE08) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 9
                'E09
                strSum = "SELECT SUM(aE09) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 10
                'E10
                strSum = "SELECT SUM(aE10) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 11
                'E11
                strSum = "SELECT SUM(aE11) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 12
                'E12
                strSum = "SELECT SUM(aE12) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case Else
                strSum = ""
        End Select
    End Sub

    ''' <summary>
    ''' Zeroes slots 1 to 13 of the vectors the calculation fills. The totals rely on this, because
    ''' vCom(13), vFac(13) and vCtoVta(13) are built by adding to their current value.
    ''' </summary>
    Private Sub Inicializa_Vectores()
        For intI = 1 To 13
            vInvIni(intI) = 0
            vInvFin(intI) = 0
            vCom(intI) = 0
            vCto(intI) = 0
            vFac(intI) = 0
            vCtoVta(intI) = 0
        Next
    End Sub

    ''' <summary>
    ''' Appends one row to davCdx from strCve, strDes and the thirteen vCto slots, so callers set
    ''' those shared fields first. AddNew needs davCdx to hold the column layout created by
    ''' Cargar_Vista. An error is only shown, and that row is skipped.
    ''' </summary>
    Private Sub Carga_Vista()
        Try
            With davCdx.AddNew
                .BeginEdit()
                .Item("aCve") = strCve
                .Item("aDes") = strDes

                .Item("Ene") = vCto(1)
                .Item("Feb") = vCto(2)
                .Item("Mar") = vCto(3)
                .Item("Abr") = vCto(4)
                .Item("May") = vCto(5)
                .Item("Jun") = vCto(6)
                .Item("Jul") = vCto(7)
                .Item("Ago") = vCto(8)
                .Item("Sep") = vCto(9)
                .Item("Oct") = vCto(10)
                .Item("Nov") = vCto(11)
                .Item("Dic") = vCto(12)
                .Item("Tot") = vCto(13)

                .EndEdit()
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the query held in strCdx3 into grdCdx3 on its own connection, which is opened and
    ''' closed within the call; strCdx3 must be set beforehand.
    ''' </summary>
    Private Sub Carga_Insumos()
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()

            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)

            dasCdx3 = New DataSet

            dapCdx3.Fill(dasCdx3, "tabCdx3")

            datCdx3 = dasCdx3.Tables("tabCdx3")
            If Not dasCdx3 Is Nothing Then
                davCdx3 = New DataView

                davCdx3 = dasCdx3.Tables("tabCdx3").DefaultView

                grdCdx3.DataSource = davCdx3

                If Me.grdCdx3.CurrentRowIndex <> -1 Then
                    Me.grdCdx3.CurrentRowIndex = 0
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            Me.cnnBDOpeCdx3.Close()
            Me.cnnBDOpeCdx3.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strCdx, the column template query, and binds its DefaultView to grdCdx as davCdx. A
    ''' SELECT without FROM returns a single row with an empty key and zero amounts, so each rebuild
    ''' starts with that row and Carga_Vista appends the rest.
    ''' </summary>
    Private Sub Cargar_Vista()
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        Try
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)

            dasCdx = New DataSet

            dapCdx.Fill(dasCdx, "tabCdx")

            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView

                davCdx = dasCdx.Tables("tabCdx").DefaultView

                ' Because the grid is bound to the table's DefaultView, rows later added through
                ' davCdx appear in grdCdx directly.
                grdCdx.DataSource = davCdx

                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try

        ' The connection is closed after the Try block, once the catch has shown any fill error.
        Me.cnnBDOpe.Close()
        Me.cnnBDOpe.Dispose()
    End Sub

    ''' <summary>
    ''' Loads every warehouse from vwAlm into grdAlm; Cargar_strFilAlm then reads the rows back
    ''' through davAlm.
    ''' </summary>
    Private Sub Cargar_Almacenes()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()

            strAlm = "SELECT * FROM vwAlm "
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)

            dasAlm = New DataSet

            dapAlm.Fill(dasAlm, "tabAlm")

            datAlm = dasAlm.Tables("tabAlm")
            If Not dasAlm Is Nothing Then
                davAlm = New DataView

                davAlm = dasAlm.Tables("tabAlm").DefaultView

                grdAlm.DataSource = davAlm

                If grdAlm.CurrentRowIndex <> -1 Then
                    grdAlm.Select(0)
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAlm.Dispose()
            dasAlm.Dispose()
            Me.cnnBDOpe.Close()
            Me.cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Cargar_strFilAlm()
        strVecAlm = ""
        mFilAlm = ""
        strFilAlm = ""
        intKontA = 0
        For intI = 0 To davAlm.Count - 1

            ' Rows are read through the grid's current index, so this loop also moves grdAlm's
            ' cursor to its last row.
            grdAlm.CurrentRowIndex = intI
            ' A missing row or column gives an empty key or flag instead of stopping the loop; an
            ' empty flag counts as not selected.
            Try
                strCve = davAlm.Item(grdAlm.CurrentRowIndex)("aCve").ToString.Trim
            Catch ex As Exception
                strCve = ""
            End Try

            Try
                strScv = davAlm.Item(grdAlm.CurrentRowIndex)("aScv").ToString.Trim
            Catch ex As Exception
                strScv = ""
            End Try

            If strScv = "1" Then
                If strFilAlm = "" Then
                    strFilAlm = "(aAlm = " & PreparaStr(strCve)
                Else
                    strFilAlm = strFilAlm & " OR aAlm = " & PreparaStr(strCve)
                End If
                mFilAlm = mFilAlm & strCve & " "
                intKontA = intKontA + 1
            End If
        Next

        If davAlm.Count = intKontA Then
            mFilAlm = "Todos"
        End If

        If Len(strFilAlm) > 0 Then
            strFilAlm = strFilAlm & ")"
            mFilAlm = "ALM: " & mFilAlm
        Else
            mFilAlm = ""
            strFilAlm = ""
        End If
    End Sub

    ''' <summary>
    ''' Loads every group from vwGpo into grdGpo for Cargar_strFilGpo, in the same way as
    ''' Cargar_Almacenes.
    ''' </summary>
    Private Sub Cargar_Grupos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()

            strGpo = "SELECT * FROM vwGpo "
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)

            dasGpo = New DataSet

            dapGpo.Fill(dasGpo, "tabGpo")

            datGpo = dasGpo.Tables("tabGpo")
            If Not dasGpo Is Nothing Then
                davGpo = New DataView

                davGpo = dasGpo.Tables("tabGpo").DefaultView

                grdGpo.DataSource = davGpo

                If grdGpo.CurrentRowIndex <> -1 Then
                    grdGpo.Select(0)
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            Me.cnnBDOpe.Close()
            Me.cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Cargar_strFilGpo()
        mFilGpo = ""
        strFilGpo = ""
        intKontG = 0

        For intI = 0 To davGpo.Count - 1
            grdGpo.CurrentRowIndex = intI
            Try
                strCve = davGpo.Item(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
            Catch ex As Exception
                strCve = ""
            End Try

            Try
                strScv = davGpo.Item(grdGpo.CurrentRowIndex)("aScv").ToString.Trim
            Catch ex As Exception
                strScv = ""
            End Try

            If strScv = "1" Then
                If strFilGpo = "" Then
                    strFilGpo = "(aGpo = " & PreparaStr(strCve)
                Else
                    strFilGpo = strFilGpo & " OR aGpo = " & PreparaStr(strCve)
                End If
                mFilGpo = mFilGpo & strCve & " "
                intKontG = intKontG + 1
            End If
        Next

        If davGpo.Count = intKontG Then
            mFilGpo = "Todos"
        End If

        If Len(strFilGpo) > 0 Then
            strFilGpo = strFilGpo & ")"
            mFilGpo = "GPO: " & mFilGpo
        Else
            mFilGpo = ""
            strFilGpo = ""
        End If
    End Sub

    ''' <summary>
    ''' Recomputes every row. It first spends five progress steps loading the template and the group
    ''' and warehouse lists, and stops, leaving the filters empty, when nothing is flagged. It opens
    ''' cnnBDOpe only after those loaders have closed it, because opening an already open connection
    ''' throws. Each section runs one scalar SUM per month from January to the chosen month, so
    ''' later months stay at zero from Inicializa_Vectores.
    ''' </summary>
    Private Sub Calcular_CostoVenta()
        intMax = 5
        Parametros_ProgressBar()
        PBar1.PerformStep()

        strCdx = "SELECT '' AS aCve, '' AS aDes, 0.00 AS Ene, 0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, 0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, 0.00 AS Tot"
        Cargar_Vista()
        PBar1.PerformStep()
        Cargar_Grupos()
        PBar1.PerformStep()
        Cargar_strFilGpo()
        ' An early exit leaves the progress bar visible and button 8 enabled, so the next print or
        ' chart request calculates again.
        If strFilGpo = "" Then Exit Sub
        PBar1.PerformStep()
        Cargar_Almacenes()
        PBar1.PerformStep()
        Cargar_strFilAlm()
        If strFilAlm = "" Then Exit Sub

        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        Me.cnnBDOpe.Open()

        Inicializa_Vectores()

        'Inventario inicial
        intMax = cmbMes.SelectedIndex + 1
        Parametros_ProgressBar()
        For intMes = 1 To cmbMes.SelectedIndex + 1
            PBar1.PerformStep()
            Asigna_strSumInvIni()
            cmdSum = New SqlCommand(strSum, cnnBDOpe)
            Try
                ' A SUM over no rows returns DBNull, which cannot convert to Decimal, so the catch
                ' records zero for that month; any other query error does the same.
                decMes = cmdSum.ExecuteScalar
            Catch ex As Exception
                decMes = 0
            End Try
            vInvIni(intMes) = decMes
        Next
        'Cálculo
        For intMes = 1 To 12
            vCto(intMes) = vInvIni(intMes)
        Next

        'Totales
        vCto(13) = vInvIni(1)    'Dic.

        'Totales
        vInvIni(13) = vInvIni(1) 'DIc.

        ' Annual mode uses January's opening inventory, the opening of the whole period; monthly
        ' mode uses the chosen month's.
        If chkRepAnu.Checked = True Then
            decInvIni = vInvIni(1)
        Else
            decInvIni = vInvIni(cmbMes.SelectedIndex + 1)
        End If

        strCve = "01"
        strDes = "INVENTARIO INICIAL"
        Carga_Vista()

        'Compras
        strFilTip = "(aTip = " & PreparaStr("C") & ")"

        intMax = cmbMes.SelectedIndex + 1
        Parametros_ProgressBar()
        For intMes = 1 To cmbMes.SelectedIndex + 1
            PBar1.PerformStep()

            strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"

            strSum = "SELECT SUM(aExt) FROM vwMov WHERE " & strFilMes & " AND " & strFilTip & " AND " & strFilGpo
            cmdSum = New SqlCommand(strSum, cnnBDOpe)
            Try
                decMes = cmdSum.ExecuteScalar
            Catch ex As Exception
                decMes = 0
            End Try
            vCom(intMes) = decMes
        Next
        'Cálculo 
        For intMes = 1 To 12
            vCto(intMes) = vCom(intMes)
            vCom(13) = vCom(13) + vCom(intMes)
        Next

        'Totales
        vCto(13) = vCom(13)

        ' Annual mode takes purchases for the whole period, monthly mode only the chosen month's.
        If chkRepAnu.Checked = True Then
            decCom = vCom(13)
        Else
            decCom = vCom(cmbMes.SelectedIndex + 1)
        End If

        strCve = "02"
        strDes = "COMPRAS"
        Carga_Vista()

        'Inventario final
        intMax = cmbMes.SelectedIndex + 1
        Parametros_ProgressBar()
        For intMes = 1 To cmbMes.SelectedIndex + 1
            PBar1.PerformStep()
            Asigna_strSumInvFin()
            cmdSum = New SqlCommand(strSum, cnnBDOpe)
            Try
                decMes = cmdSum.ExecuteScalar
            Catch ex As Exception
                decMes = 0
            End Try
            vInvFin(intMes) = decMes
        Next
        'Cálculo
        For intMes = 1 To 12
            vCto(intMes) = vInvFin(intMes)
        Next

        'Totales
        vCto(13) = vInvFin(cmbMes.SelectedIndex + 1)

        'Totales
        vInvFin(13) = vInvFin(cmbMes.SelectedIndex + 1)

        ' The total column of the closing row and decInvFin both take the chosen month's closing
        ' inventory, in either mode.
        decInvFin = vInvFin(cmbMes.SelectedIndex + 1)

        strCve = "03"
        strDes = "INVENTARIO FINAL"
        Carga_Vista()

        'Facturas
        strFilTip = "(aTip = " & PreparaStr("F") & ")"
        intMax = cmbMes.SelectedIndex + 1
        Parametros_ProgressBar()
        For intMes = 1 To cmbMes.SelectedIndex + 1
            PBar1.PerformStep()

            strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"

            strSum = "SELECT SUM(aExt) FROM vwMov WHERE " & strFilMes & " AND " & strFilTip & " AND " & strFilGpo
            cmdSum = New SqlCommand(strSum, cnnBDOpe)
            Try
                decMes = cmdSum.ExecuteScalar
            Catch ex As Exception
                decMes = 0
            End Try
            vFac(intMes) = decMes
        Next
        'Cálculo 
        For intMes = 1 To 12
            vCto(intMes) = vFac(intMes)
            vFac(13) = vFac(13) + vFac(intMes)
        Next

        'Totales
        vCto(13) = vFac(13)

        If chkRepAnu.Checked = True Then
            decFac = vFac(13)
        Else
            decFac = vFac(cmbMes.SelectedIndex + 1)
        End If

        If chkVta.Checked = True Then
            strCve = "04"
            strDes = "VENTAS"
            Carga_Vista()
        End If

        'Blanco
        For intI = 1 To 13
            'Cálculo
            vCto(intI) = 0
        Next
        ' Key 05 is an all-zero separator row with no description.
        strCve = "05"
        strDes = ""
        Carga_Vista()

        'Costo de Ventas
        For intI = 1 To 13
            'Cálculo
            vCto(intI) = 0
        Next

        'Cálculo 
        For intMes = 1 To 13
            ' Cost of sales per column is opening plus purchases minus closing. With a January
            ' opening of 1000, purchases of 300 in January and 200 in February, and a February
            ' closing of 900, the total column gives 1000 + 500 - 900 = 600. vCtoVta keeps a copy
            ' for the percentage row.
            vCto(intMes) = vInvIni(intMes) + vCom(intMes) - vInvFin(intMes)
            vCtoVta(intMes) = vCto(intMes)
        Next
        strCve = "06"
        strDes = "   COSTO DE VENTAS"
        Carga_Vista()

        'Porcentaje
        If chkVta.Checked = True Then
            For intI = 1 To 13
                'Cálculo
                vCto(intI) = 0
            Next

            'Cálculo
            For intMes = 1 To 13
                ' Percentage of sales per column: a cost of 600 against sales of 1500 gives 40,
                ' and a month with zero sales gets 0 instead of a division.
                If vFac(intMes) > 0 Then
                    vCto(intMes) = vCtoVta(intMes) / vFac(intMes) * 100
                Else
                    vCto(intMes) = 0
                End If
            Next
            strCve = "07"
            strDes = "   %"
            Carga_Vista()
        End If

        'Blanco
        If chkCtoVta.Checked = True Then
            For intI = 1 To 13
                'Cálculo
                vCto(intI) = 0
            Next
            strCve = "08"
            strDes = ""
            Carga_Vista()
        End If

        'Costo de Ventas Facturado
        If chkCtoVta.Checked = True Then
            ' vCtoVta is reused for invoiced cost, so it is cleared before new sums are added into
            ' its total slot.
            For intI = 1 To 13
                vCtoVta(intI) = 0
            Next

            'Facturas
            strFilTip = "(aTip = " & PreparaStr("F") & ")"
            intMax = cmbMes.SelectedIndex + 1
            Parametros_ProgressBar()
            For intMes = 1 To cmbMes.SelectedIndex + 1
                PBar1.PerformStep()
                strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"

                ' Invoiced cost sums aExc instead of aExt over the same type F movements.
                strSum = "SELECT SUM(aExc) FROM vwMov WHERE " & strFilMes & " AND " & strFilTip & " AND " & strFilGpo
                cmdSum = New SqlCommand(strSum, cnnBDOpe)
                Try
                    decMes = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decMes = 0
                End Try
                vCtoVta(intMes) = decMes
            Next
            'Cálculo 
            For intMes = 1 To 12
                vCto(intMes) = vCtoVta(intMes)
                vCtoVta(13) = vCtoVta(13) + vCtoVta(intMes)
            Next

            'Totales
            vCto(13) = vCtoVta(13)

            ' Annual mode takes the whole period's invoiced cost; monthly mode takes the chosen
            ' month's.
            If chkRepAnu.Checked = True Then
                decCtoFac = vCtoVta(13)
            Else
                decCtoFac = vCtoVta(cmbMes.SelectedIndex + 1)
            End If

            strCve = "09"
            strDes = "   CTO VTA FACT"
            Carga_Vista()

            'Porcentaje
            If chkVta.Checked = True Then
                For intI = 1 To 13
                    'Cálculo
                    vCto(intI) = 0
                Next

                'Cálculo
                For intMes = 1 To 13
                    If vFac(intMes) > 0 Then
                        vCto(intMes) = vCtoVta(intMes) / vFac(intMes) * 100
                    Else
                        vCto(intMes) = 0
                    End If
                Next
                strCve = "10"
                strDes = "   %"
                Carga_Vista()
            End If
        End If

        Me.cnnBDOpe.Close()
        Me.cnnBDOpe.Dispose()

        ' Disabling button 8 marks the figures as current until an option handler enables it
        ' again.
        PBar1.Visible = False
        tbaPrincipal.Buttons(8).Enabled = False
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCdx, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Rebuilds the grid with the calculation's row keys and descriptions but with every amount at
    ''' zero and no separator rows, following the current sales and invoiced-cost options.
    ''' </summary>
    Private Sub Exhibe_grid()

        strCdx = "SELECT '' AS aCve, '' AS aDes, 0.00 AS Ene, 0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, 0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, 0.00 AS Tot"
        For intI = 1 To 13
            vCto(intI) = 0
        Next

        Cargar_Vista()

        strCve = "01"
        strDes = "INVENTARIO INICIAL"
        Carga_Vista()

        strCve = "02"
        strDes = "COMPRAS"
        Carga_Vista()

        strCve = "03"
        strDes = "INVENTARIO FINAL"
        Carga_Vista()

        If chkVta.Checked = True Then
            strCve = "04"
            strDes = "VENTAS"
            Carga_Vista()
        End If

        strCve = "06"
        strDes = "   COSTO DE VENTAS"
        Carga_Vista()

        If chkVta.Checked = True Then
            strCve = "07"
            strDes = "   %"
            Carga_Vista()
        End If

        If chkCtoVta.Checked = True Then
            strCve = "09"
            strDes = "   CTO VTA FACT"
            Carga_Vista()

            If chkVta.Checked = True Then
                Carga_Vista()
                strCve = "10"
                strDes = "   %"
                Carga_Vista()
            End If
        End If
        grdCdx.DataSource = davCdx

    End Sub

    ''' <summary>
    ''' Resets to monthly mode for the current month, with the summary box disabled until annual
    ''' mode is checked. Each value that actually changes raises its handler, which enables buttons
    ''' 4 and 8.
    ''' </summary>
    Private Sub Inicializar_filtros()
        chkRepAnu.Checked = False
        chkVta.Checked = False
        chkCtoVta.Checked = False
        chkRes.Checked = False
        chkRes.Enabled = False

        ' The string from ToString is converted back to an integer index, so the current month is
        ' selected, with index 0 being January.
        cmbMes.SelectedIndex = (Today.Month - 1).ToString

    End Sub

    ''' <summary>
    ''' Quotes a value as a SQL string literal for the concatenated queries. Single quotes are
    ''' doubled and the value trimmed, so A'B becomes 'A''B'; a blank value returns the unquoted
    ''' keyword NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Resets PBar1 to zero with a step of one and a maximum of intMax, which callers set first.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' This and the other option handlers enable the print and calculate buttons, which marks the
    ''' figures as stale so the next print or chart recalculates.
    ''' </summary>
    Private Sub chkVta_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVta.CheckedChanged
        tbaPrincipal.Buttons(4).Enabled = True
        tbaPrincipal.Buttons(8).Enabled = True
    End Sub

    Private Sub chkCtoVta_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCtoVta.CheckedChanged
        tbaPrincipal.Buttons(4).Enabled = True
        tbaPrincipal.Buttons(8).Enabled = True
    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        tbaPrincipal.Buttons(4).Enabled = True
        tbaPrincipal.Buttons(8).Enabled = True
    End Sub

    ''' <summary>
    ''' Summary output exists only in annual mode, so leaving annual mode unchecks and disables
    ''' chkRes.
    ''' </summary>
    Private Sub chkRepAnu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepAnu.CheckedChanged
        tbaPrincipal.Buttons(4).Enabled = True
        tbaPrincipal.Buttons(8).Enabled = True
        If chkRepAnu.Checked = True Then
            chkRes.Enabled = True
        Else
            chkRes.Checked = False
            chkRes.Enabled = False
        End If
    End Sub

    Private Sub chkRes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRes.CheckedChanged
        tbaPrincipal.Buttons(4).Enabled = True
        tbaPrincipal.Buttons(8).Enabled = True
    End Sub

    ''' <summary>
    ''' Reads parameter record 0001 from OpePrm into module fields by column position. Each field
    ''' has its own Try with a fallback, so a NULL or mistyped column, which makes the typed getter
    ''' throw, gives the default instead of ending the read.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            Me.cnnBDOpe.ConnectionString = modstrcnnBDOpe
            Me.cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")

            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader
            If darOpe.HasRows Then
                If darOpe.Read Then
                    'Si existe el registro 0001 de parámetros
                    Try
                        modMesOpe = darOpe.GetString(7).Trim
                        ' Pads the month to two digits, so 3 becomes 03. A value longer than two
                        ' characters gives StrDup a negative count, which throws and falls back to
                        ' 01.
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
                    Catch ex As Exception
                        modMesOpe = "01"
                    End Try
                    Try
                        modTca = darOpe.GetDecimal(13)
                    Catch ex As Exception
                        modTca = 1
                    End Try
                    Try
                        modAlmCom = darOpe.GetString(18)
                    Catch ex As Exception
                        modAlmCom = "001"
                    End Try
                    Try
                        modAlmVta = darOpe.GetString(19)
                    Catch ex As Exception
                        modAlmVta = "001"
                    End Try
                    Try
                        modAdu = darOpe.GetString(20)
                    Catch ex As Exception
                        modAdu = ""
                    End Try
                    Try
                        modCtaIva = darOpe.GetString(21)
                    Catch ex As Exception
                        modCtaIva = ""
                    End Try
                    Try
                        modNomCtaIva = darOpe.GetString(22)
                    Catch ex As Exception
                        modNomCtaIva = ""
                    End Try
                    Try
                        modTipo = darOpe.GetString(23)
                    Catch ex As Exception
                        modTipo = ""
                    End Try
                    Try
                        modCtaComPrv = darOpe.GetString(24)
                    Catch ex As Exception
                        modCtaComPrv = ""
                    End Try
                    Try
                        modNomComPrv = darOpe.GetString(25)
                    Catch ex As Exception
                        modNomComPrv = ""
                    End Try
                    Try
                        modVecCom = darOpe.GetString(26)
                    Catch ex As Exception
                        modVecCom = StrDup(100, "0")
                    End Try

                    Try
                        modVecFac = darOpe.GetString(32)
                    Catch ex As Exception
                        modVecFac = StrDup(100, "0")
                    End Try

                    ' A stored zero rate is replaced by 1, the same value used when the column
                    ' cannot be read.
                    If modTca = 0 Then
                        modTca = 1
                    End If

                    ' Unlike the other fields, a failure here only shows the error and leaves
                    ' modVecSup with its previous value.
                    Try
                        modVecSup = darOpe.GetString(69).Trim
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    Try
                        modPathUrl = darOpe.GetString(71).Trim
                    Catch ex As Exception
                        modPathUrl = ""
                    End Try

                    Try
                        mIva0 = darOpe.GetDecimal(103)
                    Catch ex As Exception
                        mIva0 = 16
                    End Try
                    Try
                        mIva1 = darOpe.GetDecimal(104)
                    Catch ex As Exception
                        mIva1 = 11
                    End Try
                    Try
                        mIva2 = darOpe.GetDecimal(105)
                    Catch ex As Exception
                        mIva2 = 0
                    End Try
                    Try
                        mIva3 = darOpe.GetDecimal(106)
                    Catch ex As Exception
                        mIva3 = 0
                    End Try

                    ' bolExisteRegistro becomes true only when the row was found and every field
                    ' step finished.
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            ' The reader is closed before its connection, and only when the field holds a reader.
            If Not darOpe Is Nothing Then darOpe.Close()
            Me.cnnBDOpe.Close()
            Me.cnnBDOpe.Dispose()
        End Try
    End Sub
#End Region

End Class
