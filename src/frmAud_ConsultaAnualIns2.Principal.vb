' Builds and shows annual per-supply reports for physical inventory, receipts, issues, transfers
' and warehouse movement; modRep, set before the form opens, picks which one. Load sets up the
' filters and frames, then fills davCdx through the grid and calculation routines. The toolbar
' refreshes, prints through frmImp, charts the selected row or recomputes. The readers query
' OpeIfi and OpeCif by warehouse plus supply key into decTem or the monthly vCan and vImp arrays.
' The helpers share module-level state, notably intMes, intTip, strNum, strSum and strFiltro, so
' call order matters.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmAud_ConsultaAnualIns2
	Inherits System.Windows.Forms.Form

    Private Sub frmAud_ConsultaAnualIns2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The logo is loaded first so PicLogo can take the image the shared class keeps in
        ' clase_imgLogo.
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveIns = ""
        modClave = ""
        ' bolLoad stays True while the combos, parameters and filters are set up, and each report
        ' case below sets it back to False before Exhibe_grid.
        bolLoad = True
        Cargar_CmbTip()
        Leer_Parametros()
        Inicializar_filtros()
        Tool_tips()
        modStrSort = ""
        strGpoDes = ""
        strSelDes = ""
        modNomGpo = ""
        ' When modStaRep is 1, toolbar button 4 is disabled; its handler runs Asigna_campos and
        ' closes the form.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
        'Control de estilo (GRID)
        Dg = grdCdx.TableStyles(0)
        strTip = "C" 'Costo
        ' This default warehouse is set after Inicializar_filtros, so it is the value the first
        ' calculation below runs with.
        txtAlo.Text = "001"
        Select Case modRep
            Case 61
                ' strCdx is set before Exhibe_grid, and every report case uses the same query: the
                ' whole vwIfi view ordered by supply key.
                strCdx = "SELECT * FROM vwIfi " & _
                        " ORDER BY aCve"
                bolLoad = False
                Exhibe_grid()
                ' The calculation runs only when character 55 of modVecCom is "1"; otherwise the
                ' grid keeps what Exhibe_grid loaded.
                If Mid(modVecCom, 55, 1) = "1" Then
                    ' The wait message and cursor frame the long calculation; the message form is
                    ' closed and disposed right after it finishes.
                    frmMsgCalculando.Show("Calculando, favor de esperar...")
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Cargar_InventarioFisicoAnual()
                    frmMsgCalculando.Close()
                    frmMsgCalculando.Dispose()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                End If
                Procesa_grid()
                Me.Text = "Sistema de Inventarios - Inventario Físico Anual"
                Dg.AllowSorting = True
                fraRep.Visible = True
                fraTip.Visible = True
                FraGpoSel.Visible = True
                fraNombre.Visible = True
                fraZero.Visible = True

            Case 37
                ' Receipts fill cmbMov with the receipt list, while issues (40) and transfers (44)
                ' use Carga_CmbMovSal.
                Carga_CmbMov()
                strCdx = "SELECT * FROM vwIfi " & _
                        " ORDER BY aCve"
                bolLoad = False
                Exhibe_grid()
                If Mid(modVecCom, 55, 1) = "1" Then
                    frmMsgCalculando.Show("Calculando, favor de esperar...")
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Cargar_EntradasAnual()
                    frmMsgCalculando.Close()
                    frmMsgCalculando.Dispose()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                End If
                Procesa_grid()
                Me.Text = "Sistema de Inventarios - Entradas Anual"
                Dg.AllowSorting = True
                fraRep.Visible = True
                fraTip.Visible = True
                fraNum.Visible = True
                FraGpoSel.Visible = True
                fraNombre.Visible = True
                fraZero.Visible = True
                fraMov.Visible = True
                ToolTip1.SetToolTip(lblNum, "Número de proveedor")
                ToolTip1.SetToolTip(txtNum, "Clic derecho para consultar proveedores")
                mnuConCat.Text = "Consultar proveedores"

            Case 40
                ' Issues share Cargar_EntradasAnual with receipts; which movements it reads is
                ' left to modRep and the cmbMov choice.
                Carga_CmbMovSal()
                strCdx = "SELECT * FROM vwIfi " & _
                        " ORDER BY aCve"
                bolLoad = False
                Exhibe_grid()
                If Mid(modVecCom, 55, 1) = "1" Then
                    frmMsgCalculando.Show("Calculando, favor de esperar...")
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Cargar_EntradasAnual()
                    frmMsgCalculando.Close()
                    frmMsgCalculando.Dispose()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    ' In this case Procesa_grid runs inside the If, so it runs only when the
                    ' calculation flag is "1", unlike cases 37, 44 and 45.
                    Procesa_grid()
                End If
                Me.Text = "Sistema de Inventarios - Salidas Anual"
                Dg.AllowSorting = True
                fraRep.Visible = True
                fraNum.Visible = True
                fraTip.Visible = True
                FraGpoSel.Visible = True
                fraNombre.Visible = True
                fraZero.Visible = True
                fraMov.Visible = True
                ToolTip1.SetToolTip(lblNum, "Número de cliente o concepto")
                ToolTip1.SetToolTip(txtNum, "Clic derecho para consultar clientes")
                mnuConCat.Text = "Consultar clientes"

            Case 44
                Carga_CmbMovSal()
                ' Transfers lock cmbMov at index 3 and disable it, so the user can't pick another
                ' movement type. Button 10 sets the index again before recomputing.
                cmbMov.SelectedIndex = 3
                cmbMov.Enabled = False
                strCdx = "SELECT * FROM vwIfi " & _
                        " ORDER BY aCve"
                bolLoad = False
                Exhibe_grid()
                If Mid(modVecCom, 55, 1) = "1" Then
                    frmMsgCalculando.Show("Calculando, favor de esperar...")
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Cargar_EntradasAnual()
                    frmMsgCalculando.Close()
                    frmMsgCalculando.Dispose()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                End If
                Procesa_grid()
                Me.Text = "Sistema de Inventarios - Traspasos Anual"
                Dg.AllowSorting = True
                fraRep.Visible = True
                fraTip.Visible = True
                FraGpoSel.Visible = True
                fraNombre.Visible = True
                fraNum.Visible = False
                fraZero.Visible = True
                fraMov.Visible = True
                ' Transfers show the destination warehouse frame (fraAld) and hide the supplier or
                ' client number frame.
                fraAld.Visible = True

            Case 45
                Carga_CmbMov()
                strCdx = "SELECT * FROM vwIfi " & _
                        " ORDER BY aCve"
                bolLoad = False
                Exhibe_grid()
                ' modRep is switched to 37 for the calculation and grid processing so they run as
                ' the receipts report. It is set back to 45 before the title and frames are set.
                modRep = 37
                If Mid(modVecCom, 55, 1) = "1" Then
                    frmMsgCalculando.Show("Calculando, favor de esperar...")
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Cargar_EntradasAnual()
                    frmMsgCalculando.Close()
                    frmMsgCalculando.Dispose()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                End If
                Procesa_grid()
                modRep = 45
                Me.Text = "Sistema de Inventarios - Movimiento Anual de Almacenes"
                Dg.AllowSorting = True
                fraRep.Visible = True
                fraTip.Visible = True
                FraGpoSel.Visible = True
                fraNombre.Visible = True
                fraNum.Visible = False
                fraZero.Visible = False
                fraMov.Visible = False
                lblEntradas.Visible = True
                ToolTip1.SetToolTip(lblNum, "Número de proveedor")
                ToolTip1.SetToolTip(txtNum, "Clic derecho para consultar proveedores")
                mnuConCat.Text = "Consultar proveedores"
                ' The chart button is hidden for report 45 because the chart handler (button 8)
                ' has no branch for it.
                tbaPrincipal.Buttons(8).Visible = False

        End Select
        ' Nombre_Mes and Calcular_UltDia run after the report case, so they see the final modRep,
        ' which is 45 again for that case.
        Nombre_Mes()
        Calcular_UltDia()
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The button is picked by its position in the Buttons collection, so inserting or
        ' reordering toolbar buttons changes which branch runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Botón actualizar
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Refresh repeats Load's order: filters are reset with bolLoad True, then the grid
                ' is rebuilt with bolLoad False before recalculating.
                bolLoad = True
                Inicializar_filtros()
                bolLoad = False
                Exhibe_grid()
                ' Recomputes as Calcular does: counts for 61, receipts (as 37) for 45.
                Select Case modRep
                    Case 61 : Cargar_InventarioFisicoAnual()
                    Case 45 : modRep = 37 : Cargar_EntradasAnual() : modRep = 45
                    Case Else : Cargar_EntradasAnual()
                End Select

                Procesa_grid()
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 4
                ' If Asigna_campos throws, the exception is swallowed and Me.Close is skipped, so
                ' the form stays open without a message.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch exc As Exception
                End Try
            Case 6 'Imprimir
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' modFiltros builds the printed filter caption piece by piece. With warehouse 001
                ' only and cmbTip on index 5 it is just "A001 " plus the trimmed warehouse name.
                modFiltros = "A" & txtAlo.Text & " " & strNomAlm.Trim
                If Len(txtAld.Text) > 0 Then
                    modFiltros = modFiltros & " - A" & txtAld.Text & " " & strNomAlmD.Trim
                End If
                ' With Option Strict Off, the integer from Len counts as True when nonzero, so the
                ' group part is added only when txtGpo has text.
                If Len(txtGpo.Text) Then
                    modFiltros = modFiltros & "  -  G" & txtGpo.Text & " " & strGpoDes.Trim
                End If
                If Len(txtSel.Text) Then
                    modFiltros = modFiltros & "  -  S" & txtSel.Text & " " & strSelDes.Trim
                End If
                ' cmbTip index 5 adds nothing to the caption; any other selection appends the
                ' combo's text.
                If cmbTip.SelectedIndex <> 5 Then
                    modFiltros = modFiltros & "  -  " & cmbTip.Text
                End If
                modConcepto = txtNum.Text & " " & strNomNum
                Select Case modRep
                    Case 61 'inv fisico anual
                        ' chkImp picks quantity (modTipCom 1) or cost (modTipCom 0). The cost
                        ' variant prints under another modRep code (62 here), which is set back
                        ' after the dialog so the rest of the form still sees 61.
                        If Not chkImp.Checked Then
                            strMsg = "Inventario físico anual"
                            modTipCom = 1
                            modRep = 61
                            modDataView = davCdx
                            frmImp.ShowDialog()
                        Else
                            strMsg = "Costo de inventario físico anual"
                            modTipCom = 0
                            modRep = 62
                            modDataView = davCdx
                            frmImp.ShowDialog()
                            modRep = 61
                        End If
                    Case 37 'Entradas anual x cantidad
                        Selecciona_ModEncabezado()
                        If Not chkImp.Checked Then
                            strMsg = "Entradas anual"
                            modTipCom = 1
                            modRep = 37
                            modDataView = davCdx
                            frmImp.ShowDialog()
                        Else 'Entradas anual de costos
                            strMsg = "Costo de entradas anual"
                            modTipCom = 0
                            modRep = 39
                            modDataView = davCdx
                            frmImp.ShowDialog()
                            modRep = 37
                        End If

                    Case 40  'Salidas anuales x cantidad y costo
                        Selecciona_ModEncabezado()
                        If Not chkImp.Checked Then
                            strMsg = "Salidas anual"
                            modTipCom = 1
                            ' Issues print through the receipts layouts, 37 for quantity and 39
                            ' for cost. modRep is set to 40 again after the dialog, since frmImp
                            ' reads modRep while it is open.
                            modRep = 37
                            modDataView = davCdx
                            frmImp.ShowDialog()
                            modRep = 40
                        Else
                            strMsg = "Costo de salidas anual"
                            modTipCom = 0
                            modRep = 39
                            modDataView = davCdx
                            frmImp.ShowDialog()
                            modRep = 40
                        End If

                    Case 44  'Traspasos anuales x cantidad y costo
                        Selecciona_ModEncabezado()
                        If Not chkImp.Checked Then
                            strMsg = "Traspasos anual"
                            modTipCom = 1
                            ' Transfers borrow the same 37/39 layouts as issues and set modRep
                            ' back to 44 once frmImp closes.
                            modRep = 37
                            modDataView = davCdx
                            frmImp.ShowDialog()
                            modRep = 44
                        Else
                            strMsg = "Costo de traspasos anual"
                            modTipCom = 0
                            modRep = 39
                            modDataView = davCdx
                            frmImp.ShowDialog()
                            modRep = 44
                        End If

                    Case 45
                        strMsg = "Movimiento anual"
                        modTipCom = 1
                        modRep = 45
                        strCdx = "SELECT * FROM vwIfi " & _
                                " ORDER BY aCve"
                        ' Report 45 rebuilds the view for printing through Exhibe_grid2 and
                        ' Cargar_Movimientos, then filters davCdx with the strFiltro built by
                        ' Define_FiltroAnual.
                        Exhibe_grid2()
                        Cargar_Movimientos()
                        Procesa_grid()
                        modEncabezado = "MOVIMIENTO ANUAL"
                        Define_FiltroAnual()
                        If Not chkImp.Checked Then
                            modMes = "Cantidad"
                            strMsg = strMsg & " en cantidad"
                        Else
                            modMes = "Importe"
                            strMsg = strMsg & " en importe"
                        End If
                        ' The text is appended twice. Without chkImp, strMsg ends as "Movimiento
                        ' anual en cantidad en Cantidad", and that text is also what gets logged
                        ' below.
                        strMsg = strMsg & " en " & modMes
                        davCdx.RowFilter = strFiltro
                        modDataView = davCdx
                        frmImp.ShowDialog()
                End Select
                ' Each print is logged through Registra_seguridad as type "R". The log text is
                ' strMsg as it stands after the branch ran.
                strTipo = "R"
                strActividad = "Reporte: Insumos, " & strMsg
                Registra_seguridad()
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case 8 'Gráfica
                ' With no row shown there is no supply to chart.
                If grdCdx.CurrentRowIndex = -1 Then Exit Select
                ' modTit, modAlmacen and modCanImp carry the chart headings: the selected supply's
                ' key, name and the third modClave value, the warehouse, and whether amounts or
                ' quantities are shown.
                modFecImp = Today.ToShortDateString
                modTit = modClaveIns & "  " & modClaveNom.Trim & "    " & modClaveUco

                modAlmacen = "A" & txtAlo.Text & "  " & strNomAlm.Trim
                If Len(txtAld.Text) > 0 Then
                    modAlmacen = modAlmacen & " - A" & txtAld.Text & " " & strNomAlmD.Trim
                End If
                If chkImp.Checked Then
                    modCanImp = "Importe"
                Else
                    modCanImp = "Cantidad"
                End If


                ' The current row index is saved before the view is filtered, so the same row can
                ' be selected again afterwards.
                intS = grdCdx.CurrentRowIndex
                davCdx2 = New DataView
                ' DataView is a reference type, so davCdx2 points to the same view as davCdx. The
                ' filter set below narrows the grid's own view too, which is why strFiltro is
                ' saved in strFiltroA and put back on davCdx afterwards.
                davCdx2 = davCdx
                grdCdx.CurrentRowIndex = intS
                strFiltroA = strFiltro
                ' The filter matches the key of the current row, for example "(aCve = " plus the
                ' PreparaStr result for that key plus ")", so the chart gets a single supply.
                strFiltro = "(aCve = " & PreparaStr(davCdx(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim) & ")"
                davCdx2.RowFilter = strFiltro
                modConcepto = txtNum.Text & " " & strNomNum
                Select Case modRep
                    Case 61
                        ' If frmImp throws, the catch swallows it and the filter restore and
                        ' reselection after it are skipped, leaving the grid filtered to the one
                        ' supply.
                        Try

                            strMsg = "Inventario físico anual"
                            ' Charts use their own modRep codes, 36 for physical inventory and 38
                            ' for the movement reports. modRep is set back right after the dialog.
                            modRep = 36
                            modDataView = davCdx2
                            frmImp.ShowDialog()
                            modRep = 61
                            strFiltro = strFiltroA
                            davCdx.RowFilter = strFiltro
                            grdCdx.Select(intS)
                        Catch exc As Exception
                        End Try

                    Case 37 'Entradas
                        Try

                            strMsg = "Entradas anual"
                            Selecciona_ModEncabezado()
                            modRep = 38
                            modDataView = davCdx2
                            frmImp.ShowDialog()
                            modRep = 37
                            strFiltro = strFiltroA
                            davCdx.RowFilter = strFiltro
                            grdCdx.Select(intS)
                        Catch exc As Exception
                        End Try

                    Case 40 'Salidas
                        Try

                            strMsg = "Salidas anual"
                            Selecciona_ModEncabezado()
                            modRep = 38
                            modDataView = davCdx2
                            frmImp.ShowDialog()
                            modRep = 40
                            strFiltro = strFiltroA
                            davCdx.RowFilter = strFiltro
                            grdCdx.Select(intS)
                        Catch exc As Exception
                        End Try

                    Case 44 'Traspasos
                        Try

                            strMsg = "Traspasos anual"
                            Selecciona_ModEncabezado()
                            modRep = 38
                            modDataView = davCdx2
                            frmImp.ShowDialog()
                            modRep = 44
                            strFiltro = strFiltroA
                            davCdx.RowFilter = strFiltro
                            grdCdx.Select(intS)
                        Catch exc As Exception
                        End Try

                End Select
                ' The chart is logged with the supply heading in modTit, so each charted supply
                ' leaves its own log entry.
                strTipo = "R"
                strActividad = "Reporte: gráfica " & strMsg & ", " & modTit
                Registra_seguridad()

            ' Unlike Refresh (button 2), this recalculates with the current filters, without
            ' resetting them or rebuilding the grid through Exhibe_grid.
            Case 10 'Cambiar
                Select Case modRep
                    Case 61
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        Cargar_InventarioFisicoAnual()
                        Procesa_grid()
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                    Case 37
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        Cargar_EntradasAnual()
                        Procesa_grid()
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                    Case 40
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        Cargar_EntradasAnual()
                        Procesa_grid()
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                    Case 44
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        ' The transfer movement is forced back to cmbMov index 3 before
                        ' recomputing, matching the setup in Load.
                        cmbMov.SelectedIndex = 3
                        Cargar_EntradasAnual()
                        Procesa_grid()
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                    Case 45
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        ' As in Load, report 45 is computed as receipts (37), and modRep is set
                        ' back to 45 after processing.
                        modRep = 37
                        Cargar_EntradasAnual()
                        Procesa_grid()
                        modRep = 45
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The opening inventory for month intMes is the sum of the aE column one step earlier: intMes
    ''' 3 gives SUM(aE02) and January reads aE00. strFilAlm and strFilGpo are joined with AND, so
    ''' both must be valid predicates.
    ''' </summary>
    Private Sub Asigna_strSumInvIni()
        Select Case intMes
            Case 1
                strSum = "SELECT SUM(aE00) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 2
                strSum = "SELECT SUM(aE01) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 3
                strSum = "SELECT SUM(aE02) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 4
                strSum = "SELECT SUM(aE03) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 5
                strSum = "SELECT SUM(aE04) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 6
                strSum = "SELECT SUM(aE05) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 7
                strSum = "SELECT SUM(aE06) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 8
                strSum = "SELECT SUM(aE07) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 9
                strSum = "SELECT SUM(aE08) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 10
                strSum = "SELECT SUM(aE09) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 11
                strSum = "SELECT SUM(aE10) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 12
                strSum = "SELECT SUM(aE11) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            ' A month outside 1 to 12 leaves strSum empty. This includes 13, the value the monthly
            ' loops in Leer_decTem2 and Leer_decTem3 leave in intMes after a completed read.
            Case Else
                strSum = ""
        End Select
    End Sub

    ''' <summary>
    ''' The closing inventory for month intMes is the sum of the aE column with that same number, so
    ''' month 3 reads aE03. That is also the column the next month's opening inventory reads.
    ''' </summary>
    Private Sub Asigna_strSumInvFin()
        Select Case intMes
            Case 1
                strSum = "SELECT SUM(aE01) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 2
                strSum = "SELECT SUM(aE02) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 3
                strSum = "SELECT SUM(aE03) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 4
                strSum = "SELECT SUM(aE04) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 5
                strSum = "SELECT SUM(aE05) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 6
                strSum = "SELECT SUM(aE06) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 7
                strSum = "SELECT SUM(aE07) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 8
                strSum = "SELECT SUM(aE08) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 9
                strSum = "SELECT SUM(aE09) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 10
                strSum = "SELECT SUM(aE10) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 11
                strSum = "SELECT SUM(aE11) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case 12
                strSum = "SELECT SUM(aE12) FROM vwIfiCif WHERE " & strFilAlm & " AND " & strFilGpo
            Case Else
                strSum = ""
        End Select
    End Sub

    ''' <summary>
    ''' Slots 1 to 12 hold the months and slot 13 holds the total, so every vector must be declared
    ''' with an upper bound of at least 13.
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
    ''' Appends one row to davCdx with the supply key, its description and vCto's twelve months plus
    ''' total (slot 13 goes to Tot). strCve, strDes and vCto must be set before the call, and only
    ''' vCto is written to the row.
    ''' </summary>
    Private Sub Carga_Vista()
        Dim drvCdx As DataRowView
        Dim exc As Exception
        Try
            ' AddNew needs the view's table to have columns aCve, aDes, Ene through Dic and Tot. A
            ' missing column raises an exception that is only shown in a message box, and the row
            ' is not completed.
            drvCdx = davCdx.AddNew
            drvCdx.BeginEdit()
            drvCdx("aCve") = strCve
            drvCdx("aDes") = strDes
            drvCdx("Ene") = vCto(1)
            drvCdx("Feb") = vCto(2)
            drvCdx("Mar") = vCto(3)
            drvCdx("Abr") = vCto(4)
            drvCdx("May") = vCto(5)
            drvCdx("Jun") = vCto(6)
            drvCdx("Jul") = vCto(7)
            drvCdx("Ago") = vCto(8)
            drvCdx("Sep") = vCto(9)
            drvCdx("Oct") = vCto(10)
            drvCdx("Nov") = vCto(11)
            drvCdx("Dic") = vCto(12)
            drvCdx("Tot") = vCto(13)
            drvCdx.EndEdit()
        Catch exc
            MessageBox.Show(exc.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The row key is the warehouse code joined directly to the supply key. Both reads go through
    ''' Leer_decTem with whatever intTip the caller last set, because this routine doesn't set
    ''' intTip.
    ''' </summary>
    Private Sub Leer_InvFis()
        strClave = strAlm & strCve
        strNum = "SELECT * FROM OpeIfi WHERE OpeIfi_Cve = " & PreparaStr(strClave)
        ' The OpeIfi value is copied to decCanAlm before the second read, since Leer_decTem puts
        ' every result in the same decTem.
        Leer_decTem()
        decCanAlm = decTem
        strNum = "SELECT * FROM OpeCif WHERE OpeCif_Cve = " & PreparaStr(strClave)
        Leer_decTem()
        decCtoAlm = decTem
    End Sub

    Private Sub Leer_decTem()
        Dim exc As Exception
        Try
            ' decTem is reset first, so a missing row, a failed query or an unreadable column all
            ' give 0.
            decTem = 0
            cmdNum = New SqlClient.SqlCommand(strNum, cnnBDOpe)
            dapNum.SelectCommand = New SqlClient.SqlCommand(strNum, cnnBDOpe)
            darNum = cmdNum.ExecuteReader
            If darNum.HasRows Then
                If darNum.Read Then
                    ' intTip picks the column by position: 0 reads ordinal 1 and 1 reads ordinal
                    ' 13. Any other intTip value leaves decTem at 0.
                    Select Case intTip
                        Case 0
                            Try
                                ' GetDecimal throws on a null or non-decimal column, and the inner
                                ' catch turns that case into 0.
                                decTem = darNum.GetDecimal(1)
                            Catch exc
                                decTem = 0
                            End Try
                        Case 1
                            Try
                                decTem = darNum.GetDecimal(13)
                            Catch exc
                                decTem = 0
                            End Try
                    End Select
                End If
            End If

        Catch exc
        Finally
            ' The command and adapter are disposed and the reader is closed on every path, since
            ' the outer catch swallows query errors.
            cmdNum.Dispose()
            dapNum.Dispose()
            If darNum IsNot Nothing Then darNum.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills vCan from OpeIfi and vImp from OpeCif for the same warehouse and supply key. intTip is
    ''' set before each read because Leer_decTem2 picks its target array from intTip.
    ''' </summary>
    Private Sub Leer_InvFis2()
        strClave = strAlm & strCve
        intTip = 0
        strNum = "SELECT * FROM OpeIfi WHERE OpeIfi_Cve = " & PreparaStr(strClave)
        Leer_decTem2()
        intTip = 1
        strNum = "SELECT * FROM OpeCif WHERE OpeCif_Cve = " & PreparaStr(strClave)
        Leer_decTem2()
    End Sub


    Private Sub Leer_decTem2()
        Dim exc As Exception
        Try
            ' When the key has no row, vCan or vImp is not touched and keeps the values from the
            ' previous supply. Callers that need zeros must clear it first.
            decTem = 0
            cmdNum = New SqlClient.SqlCommand(strNum, cnnBDOpe)
            dapNum.SelectCommand = New SqlClient.SqlCommand(strNum, cnnBDOpe)
            darNum = cmdNum.ExecuteReader
            If darNum.HasRows Then
                If darNum.Read Then
                    Select Case intTip
                        Case 0
                            ' The module-level intMes is used as the loop counter, so after a
                            ' completed read it holds 13, which later month-based helpers such as
                            ' Asigna_strSumInvIni will see.
                            For intMes = 1 To 12
                                Try
                                    ' Month m is read from column ordinal m, so January comes from
                                    ' ordinal 1. A null value for a month becomes 0 without
                                    ' stopping the other months.
                                    vCan(intMes) = darNum.GetDecimal(intMes)
                                Catch exc
                                    vCan(intMes) = 0
                                End Try
                            Next
                        Case 1
                            For intMes = 1 To 12
                                Try
                                    vImp(intMes) = darNum.GetDecimal(intMes)
                                Catch exc
                                    vImp(intMes) = 0
                                End Try
                            Next

                    End Select
                End If
            End If
        Catch exc
        Finally
            cmdNum.Dispose()
            dapNum.Dispose()
            If darNum IsNot Nothing Then darNum.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same pair of reads as Leer_InvFis2, with the month columns shifted by one in Leer_decTem3.
    ''' </summary>
    Private Sub Leer_InvFis3()
        strClave = strAlm & strCve
        intTip = 0
        strNum = "SELECT * FROM OpeIfi WHERE OpeIfi_Cve = " & PreparaStr(strClave)
        Leer_decTem3()
        intTip = 1
        strNum = "SELECT * FROM OpeCif WHERE OpeCif_Cve = " & PreparaStr(strClave)
        Leer_decTem3()
    End Sub

    ''' <summary>
    ''' Same flow as Leer_decTem2, but month m comes from ordinal m + 1 (January from ordinal 2,
    ''' December from ordinal 13), for tables whose month values start one column later.
    ''' </summary>
    Private Sub Leer_decTem3()
        Dim exc As Exception
        Try
            decTem = 0
            cmdNum = New SqlClient.SqlCommand(strNum, cnnBDOpe)
            dapNum.SelectCommand = New SqlClient.SqlCommand(strNum, cnnBDOpe)
            darNum = cmdNum.ExecuteReader
            If darNum.HasRows Then
                If darNum.Read Then
                    Select Case intTip
                        Case 0
                            For intMes = 1 To 12
                                Try
                                    ' A null or non-decimal month value becomes 0, and the loop
                                    ' goes on with the next month.
                                    vCan(intMes) = darNum.GetDecimal(intMes + 1)
                                Catch exc
                                    vCan(intMes) = 0
                                End Try
                            Next
                        Case 1
                            For intMes = 1 To 12
                                Try
                                    vImp(intMes) = darNum.GetDecimal(intMes + 1)
                                Catch exc
                                    vImp(intMes) = 0
                                End Try
                            Next

                    End Select
                End If
            End If

        Catch exc
        Finally
            ' Cleanup matches the other readers: command and adapter disposed, and the reader
            ' closed if one was opened.
            cmdNum.Dispose()
            dapNum.Dispose()
            If darNum IsNot Nothing Then darNum.Close()
        End Try
    End Sub

End Class
