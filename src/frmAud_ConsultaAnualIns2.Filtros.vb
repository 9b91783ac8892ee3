' Builds filter expressions and fills monthly purchase figures for an annual report form, and
' wires its filter and option controls to refresh or reload the grid. Carga_ComprasMes walks the
' tabCdx rows, runs one stored procedure per key per month, and writes the twelve month columns, a
' total and an average over non-zero months. For ModRep 28 it also writes stock on hand and a
' suggested quantity. The Filtro_ methods only set the shared strFil* fields and hand off to
' Prepara_Filtro, which joins them into strFiltro for DataTable.Compute. Because all state lives
' in form-level fields, strClave must be set before any Filtro_ or Calcular_ method runs.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class frmAud_ConsultaAnualIns2
    Inherits System.Windows.Forms.Form

#Region "Filtro"
    ''' <summary>
    ''' Builds strFiltro for the annual grid by joining with AND only the clauses whose controls
    ''' hold a value: name, non-zero, type, selection and group, in that order; with nothing entered
    ''' it leaves strFiltro empty.
    ''' </summary>
    Private Sub Define_FiltroAnual()

        ' The typed text goes through EscapaLike and gets a trailing * so it matches as a prefix
        ' on aDes.
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        ' Compares aTip with the combo's index as text, so the item order in cmbTip must match the
        ' stored aTip values.
        strFilTip = "(aTip = " & PreparaStr(cmbTip.SelectedIndex.ToString()) & ")" 'Producto,Servicio, etc..
        ' aSel is read as a string of flags and SUBSTRING is 1-based, so txtSel "005" gives Val 5
        ' and tests the fifth character against 1.
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        ' A row passes if any of the twelve month columns or a01 to a12 is not zero.
        strFilZro = "(Ene <> " & PreparaStr(0) & " OR Feb <> " & PreparaStr(0) & " OR Mar <> " & PreparaStr(0) & _
        " OR Abr <> " & PreparaStr(0) & " OR May <> " & PreparaStr(0) & " OR Jun <> " & PreparaStr(0) & _
        " OR Jul <> " & PreparaStr(0) & " OR Ago <> " & PreparaStr(0) & " OR Sep <> " & PreparaStr(0) & _
        " OR Oct <> " & PreparaStr(0) & " OR Nov <> " & PreparaStr(0) & " OR Dic <> " & PreparaStr(0) & _
        " OR a01 <> " & PreparaStr(0) & " OR a02 <> " & PreparaStr(0) & " OR a03 <> " & PreparaStr(0) & _
        " OR a04 <> " & PreparaStr(0) & " OR a05 <> " & PreparaStr(0) & " OR a06 <> " & PreparaStr(0) & _
        " OR a07 <> " & PreparaStr(0) & " OR a08 <> " & PreparaStr(0) & " OR a09 <> " & PreparaStr(0) & _
        " OR a10 <> " & PreparaStr(0) & " OR a11 <> " & PreparaStr(0) & " OR a12 <> " & PreparaStr(0) & ")"

        ' Reset first, so clauses from an earlier call never carry over.
        strFiltro = ""
        'Nombre
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        ' The non-zero filter is appended only when chkZero is ticked, so rows whose twelve month
        ' columns and a01 to a12 are all zero show unless chkZero is ticked.
        If chkZero.Checked Then
            ' The empty test keeps a leading AND off the expression when this is the first clause.
            If strFiltro = "" Then strFiltro = strFilZro Else strFiltro += " AND " + strFilZro
        End If
        'Tipo
        If cmbTip.SelectedIndex <> 5 Then
            ' Index 5 adds no type clause, so every aTip passes.
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else : strFiltro += " AND " & strFilTip
            End If
        End If
        'Selecciones
        If Val(txtSel.Text) >= 1 Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else : strFiltro += " AND " & strFilSel
            End If
        End If
        'Grupos
        If Len(txtGpo.Text) > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else : strFiltro += " AND " & strFilGpo
            End If
        End If

    End Sub

    ''' <summary>
    ''' The cnnBDOpeIni connection is opened before the row loop because Calcular_InvFisicoInicial
    ''' builds its command on it; both connections are closed and disposed only after the loop.
    ''' </summary>
    Private Sub Carga_ComprasMes()
        '----------------------------------------------------------------------------------------------
        'compras opcional cuando no existe config. costo inventario. otra opcion para cuando es promedio
        '----------------------------------------------------------------------------------------------
        strMov2 = "SELECT * FROM vwMov "
        ' Leer_Mov2 is expected to fill datMov2, which the Calcular_ methods sum with Compute.
        Leer_Mov2()
        If davCdx.Count > 0 Then
            ' intMax sizes the progress bar, which steps once per row.
            intMax = davCdx.Count
            Parametros_ProgressBar()
            cnnBDOpeIni.ConnectionString = ModstrcnnBDOpe
            cnnBDOpeIni.Open()
            cnnBDOpeMov.ConnectionString = ModstrcnnBDOpe
            cnnBDOpeMov.Open()
            For intI = 0 To davCdx.Count - 1
                PBar1.PerformStep()
                Try
                    ' Rows are taken from the table by index up to davCdx.Count, so the view and
                    ' the table are expected to hold the same rows in the same order.
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                    Try
                        strClave = dr1.Item("aCve")
                        ' decAnu and intKmes are per key and must be reset here, or totals would
                        ' run on across rows.
                        decAnu = 0
                        intKmes = 0
                        For intMes = 1 To 12
                            Select Case ModRep
                                Case 28, 29
                                    ' Reports 28 and 29 share one procedure; they differ only in
                                    ' which column is summed below.
                                    strMov = "EXEC sp_CompraMes " & PreparaStr(strTip) & ", " & PreparaStr(strClave) & ", " & PreparaStr(intMes)
                                Case 30
                                    strMov = "EXEC sp_CompraMesPrv " & PreparaStr(strTip) & ", " & PreparaStr(strClave) & ", " & PreparaStr(intMes)
                                Case 31
                                    ' Procedures 31 and 32 receive strClave twice, as both the key
                                    ' and the last argument.
                                    strMov = "EXEC sp_CompraMesGpo " & PreparaStr(strTip) & ", " & PreparaStr(strClave) & ", " & PreparaStr(intMes) & ", " & PreparaStr(strClave)
                                Case 32
                                    strMov = "EXEC sp_CompraMesTip " & PreparaStr(strTip) & ", " & PreparaStr(strClave) & ", " & PreparaStr(intMes) & ", " & PreparaStr(strClave)
                            End Select
                            Leer_Mov()
                            Select Case ModRep
                                Case 28
                                    Try
                                        ' An empty result makes SUM return DBNull, which cannot
                                        ' become a number, so the catch stores 0 for that month.
                                        decMes = datMov.Compute("SUM(aCan)", "")
                                    Catch ex As Exception
                                        decMes = 0
                                    End Try
                                Case 29
                                    Try
                                        ' For report 29, intTipCom 1 sums quantities (aCan); any
                                        ' other value sums amounts (aExt).
                                        If intTipCom = 1 Then
                                            decMes = datMov.Compute("SUM(aCan)", "")
                                        Else : decMes = datMov.Compute("SUM(aExt)", "")
                                        End If
                                    Catch ex As Exception
                                        decMes = 0
                                    End Try
                                Case 30, 31, 32
                                    Try
                                        decMes = datMov.Compute("SUM(aExt)", "")
                                    Catch ex As Exception
                                        decMes = 0
                                    End Try
                            End Select
                            ' Asigna_decMes reads intMes and decMes, so it must run inside the
                            ' month loop after decMes is set.
                            Asigna_decMes()
                            decAnu += decMes
                            ' Only months with a non-zero figure count toward the average divisor.
                            If decMes <> 0 Then
                                intKmes += 1
                            End If
                        Next
                        dr1.Item("aTot") = decAnu
                        ' Example: Ene 100, Feb 0, Mar 50 and the rest 0 give decAnu 150, intKmes
                        ' 2 and decPrm 75; with all months zero the average is 0, which avoids
                        ' dividing by zero.
                        If intKmes <> 0 Then decPrm = decAnu / intKmes Else decPrm = 0
                        dr1.Item("aPrm") = decPrm
                        'Campo Existencia
                        Select Case ModRep
                            Case 28
                                ' The initial count has to be read first, because
                                ' Calcular_EntradasSalidas adds movements on top of it.
                                Calcular_InvFisicoInicial()
                                Calcular_EntradasSalidas()
                                dr1.Item("aExi") = decExi
                                ' Suggested quantity is the average minus stock, never negative:
                                ' decPrm 75 and decExi 30 give aSug 45, while decExi 90 gives 0.
                                If decPrm > decExi Then
                                    dr1.Item("aSug") = decPrm - decExi
                                Else
                                    dr1.Item("aSug") = 0
                                End If

                        End Select
                    Catch ex As Exception
                        ' The inner handler shows the error and moves on, so one failing key does
                        ' not stop the remaining rows.
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
            PBar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Reads column Ini from the first vwIfi2 row whose aCve is the warehouse code in txtAlo
    ''' followed by strClave; the result goes to decCanInvFisicoInicial.
    ''' </summary>
    Private Sub Calcular_InvFisicoInicial()
        Try
            'hacer inventario fisico inicial con entradaas y salidas para cada un de los que se calcule su promedio
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = @aCve"
            dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)
            ' The key is passed as a parameter rather than joined into the SQL text.
            dapIni.SelectCommand.Parameters.AddWithValue("@aCve", txtAlo.Text & strClave)
            dasIni = New DataSet
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If Not dasIni Is Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
        End Try
        Try
            ' With no matching row, Rows(0) throws and the catch sets the initial count to 0.
            dr3 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr3.Item("Ini")
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try

    End Sub
    ''' <summary>
    ''' Opening balance is the initial physical count plus incoming minus outgoing quantities,
    ''' written to aSic of dr4.
    ''' </summary>
    Private Sub Calcular_CanSaldoInicial()
        Filtro_EntradaInicial()
        Try
            ' Compute sums aCan over the datMov2 rows that match the filter just built; an empty
            ' match gives 0 through the catch.
            decCanEntIni = datMov2.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decCanEntIni = 0
        End Try
        Filtro_SalidaInicial()
        Try
            decCanSalIni = datMov2.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decCanSalIni = 0
        End Try

        dr4.Item("aSic") = decCanInvFisicoInicial + decCanEntIni - decCanSalIni
    End Sub
    ''' <summary>
    ''' Sets decExi to decIni plus entries minus exits for the current strClave, each found by
    ''' summing aCan in datMov2 with the matching filter.
    ''' </summary>
    Private Sub Calcular_EntradasSalidas()
        Filtro_Entrada()
        Try
            decEnt = datMov2.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decEnt = 0
        End Try
        Filtro_Salida()
        Try
            decSal = datMov2.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decSal = 0
        End Try
        ' decIni uses decCanEntIni and decCanSalIni as they stand when this runs; these fields are
        ' written only in Calcular_CanSaldoInicial.
        decIni = decCanInvFisicoInicial + decCanEntIni - decCanSalIni
        decExi = decIni + decEnt - decSal 'inicial + entradas - salidas
    End Sub
    ''' <summary>
    ''' Builds the same entry filter as Filtro_Entrada, covering types C, E and N for the current
    ''' strClave.
    ''' </summary>
    Private Sub Filtro_EntradaInicial()
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & PreparaStr("N") & ")" 'Compra,Entrada,Devolución Clientes
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        ' strClave must already hold the current key, or the sums pick up another item's
        ' movements.
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub
    Private Sub Filtro_Entrada()
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & PreparaStr("N") & ")" 'Compra,Entrada,Devolución Clientes
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Builds the same exit filter as Filtro_Salida, covering types F, S, D, T, V, M, K and P.
    ''' </summary>
    Private Sub Filtro_SalidaInicial()
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & _
        " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"

        Prepara_Filtro()
    End Sub
    Private Sub Filtro_Salida()
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & _
        " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"

        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Limits movements to types F, K and V for the current key.
    ''' </summary>
    Private Sub Filtro_Venta()
        strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("V") & ")" 'Venta
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Joins the clauses in the order name, key, type, selection; key and type are always set by
    ''' the Filtro_ callers, so the result at least reads "(aIns = ...) AND (aTip = ...)".
    ''' </summary>
    Private Sub Prepara_Filtro()
        strFiltro = ""
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        ' The empty checks let a caller blank a clause to leave it out.
        If strFilIns <> "" Then
            If strFiltro = "" Then strFiltro = strFilIns Else strFiltro += " AND " + strFilIns
        End If
        If strFilTip <> "" Then
            If strFiltro = "" Then strFiltro = strFilTip Else strFiltro += " AND " + strFilTip
        End If
        ' The selection clause is added only when txtSel holds a number of 1 or more, as in
        ' Define_FiltroAnual.
        If Val(txtSel.Text) >= 1 Then
            If strFiltro = "" Then strFiltro = strFilSel Else strFiltro += " AND " & strFilSel
        End If
    End Sub
    ''' <summary>
    ''' Maps intMes 1 to 12 onto the Spanish month columns Ene to Dic of dr1; any other value writes
    ''' nothing.
    ''' </summary>
    Private Sub Asigna_decMes()
        Select Case intMes
            Case 1 : dr1.Item("Ene") = decMes
            Case 2 : dr1.Item("Feb") = decMes
            Case 3 : dr1.Item("Mar") = decMes
            Case 4 : dr1.Item("Abr") = decMes
            Case 5 : dr1.Item("May") = decMes
            Case 6 : dr1.Item("Jun") = decMes
            Case 7 : dr1.Item("Jul") = decMes
            Case 8 : dr1.Item("Ago") = decMes
            Case 9 : dr1.Item("Sep") = decMes
            Case 10 : dr1.Item("Oct") = decMes
            Case 11 : dr1.Item("Nov") = decMes
            Case 12 : dr1.Item("Dic") = decMes
        End Select
    End Sub
#End Region

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub chkImp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImp.CheckedChanged
        ' Report 45 is left out of the reload when the checkbox changes.
        If ModRep <> 45 Then
            Recalcular_vwIfi()
        End If
    End Sub
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        Procesa_grid()
    End Sub
    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Procesa_grid()
    End Sub
    Private Sub txtImp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Procesa_grid()
    End Sub
    Private Sub chkZero_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkZero.CheckedChanged
        Procesa_grid()
    End Sub
    Private Sub cmbMov_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMov.SelectedIndexChanged
        Recalcular_vwIfi()
    End Sub
    Private Sub Recalcular_vwIfi()
        ' bolLoad stops the reload while it is set, so setting up controls during loading does not
        ' run a query per control.
        If bolLoad Then Exit Sub
        ' Every report starts from the full vwIfi view sorted by key; the loaders below then fill
        ' the figures and Procesa_grid applies the filters.
        strCdx = "SELECT * FROM vwIfi  ORDER BY aCve"
        Exhibe_grid2()
        Select Case ModRep
            Case 61 'Inventario Físico Anual
                ' chkImp chooses between quantities and costs, and sets the window title to match.
                If chkImp.Checked = False Then
                    Me.Text = "Sistema de Inventarios - Inventario Físico Anual"
                    Cargar_InventarioFisicoAnual()
                    Procesa_grid()
                Else
                    Me.Text = "Sistema de Inventarios - Costo de Inventario Físico Anual"
                    Cargar_CostoInventarioFisicoAnual()
                    Procesa_grid()
                End If
            Case 37 'Entradas Anual
                If chkImp.Checked = False Then
                    Me.Text = "Sistema de Inventarios - Entradas Anual"
                    Cargar_EntradasAnual()
                    Procesa_grid()
                Else
                    Me.Text = "Sistema de Inventarios - Costo de Entradas Anual"
                    Cargar_CostoEntradasAnual()
                    Procesa_grid()
                End If
            Case 40 'Salidas Anual
                If chkImp.Checked = False Then
                    Me.Text = "Sistema de Inventarios - Salidas Anual"
                    ' Salidas and Traspasos use the same loaders as Entradas; only the title
                    ' differs.
                    Cargar_EntradasAnual()
                    Procesa_grid()
                Else
                    Me.Text = "Sistema de Inventarios - Costo de Salidas Anual"
                    Cargar_CostoEntradasAnual()
                    Procesa_grid()
                End If
            Case 44 'Traspasos Anual
                If chkImp.Checked = False Then
                    Me.Text = "Sistema de Inventarios - Traspasos Anual"
                    Cargar_EntradasAnual()
                    Procesa_grid()
                Else
                    Me.Text = "Sistema de Inventarios - Costo de Traspasos Anual"
                    Cargar_CostoEntradasAnual()
                    Procesa_grid()
                End If
        End Select
    End Sub

    '-----------Grupo
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' The lookup runs only when the text reaches MaxLength, so partial typing neither queries
        ' nor flags an error.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            ' On an unknown group the error icon is set and focus stays in the box; on a known one
            ' the grid is refreshed and the icon cleared.
            If Not bolExisteGpo Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                txtGpo.Focus()
            Else
                Procesa_grid()
                ErrorProv.SetError(txtGpo, "")
                txtNombre.Focus()
            End If
        End If
    End Sub
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        'llenar con cero el numero de la izquierda
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                ' Pads on the left with zeros to three characters, so "7" becomes "007"; the new
                ' text raises TextChanged, which runs the lookup once the length reaches
                ' MaxLength.
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        ' Enter, Tab and Escape are swallowed, and any other key that is neither a digit nor a
        ' control key such as Backspace is blocked.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then 'Enter 
            e.Handled = True : Exit Sub
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else : e.Handled = True
        End If
    End Sub

    '----------Selecciones
    Private Sub txtSel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSel.TextChanged
        ' Same check as the group box: the selection is looked up only at full length, and the
        ' grid is refreshed only when it exists.
        If Len(txtSel.Text) = txtSel.MaxLength Then
            Leer_Sel()
            If Not bolExisteSel Then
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
        'llenar con cero el numero de la izquierda
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtSel.Text) <> 0 Then
                ' Example: "12" becomes "012" on Enter or Down.
                txtSel.Text = StrDup(3 - Len(txtSel.Text), "0") & txtSel.Text
            End If
        End If
    End Sub
    Private Sub txtSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSel.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then 'Enter 
            e.Handled = True : Exit Sub
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else : e.Handled = True
        End If
    End Sub

    Private Sub txtAlo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlo.TextChanged
        ' A complete warehouse code reloads the whole report, because the initial counts are read
        ' by warehouse plus key.
        If Len(txtAlo.Text) = txtAlo.MaxLength Then
            Leer_Almacen()
            If Not bolExisteAlm Then
                Beep()
                ErrorProv.SetError(txtAlo, "No existe el almacen")
                txtAlo.Focus()
            Else
                Recalcular_vwIfi()
                ErrorProv.SetError(txtAlo, "")
                txtNombre.Focus()
            End If
        End If
    End Sub

End Class
