' Looks up warehouses, clients, suppliers, groups and selections typed or picked on an annual
' consultation form, and filters a grid of records loaded from the database. Each lookup opens the
' shared connection cnnBDOpe (or its own connection), runs a parameterized SELECT, sets an
' existence flag and a name field, and closes the connection again. Exhibe_grid must fill davCdx
' before Procesa_grid or Ejecuta_Filtro run, because both work on that view. Ejecuta_Filtro turns
' the current control values into a RowFilter, and Asigna_campos copies the grid's current row
' into module-level fields. modRep chooses between the client branch (40) and the supplier branch
' (37).
Imports System.Data.SqlClient
Partial Public Class frmAud_ConsultaAnualIns2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter or Down, a nonempty code is left-padded with zeros to three characters, so "7"
    ''' becomes "007"; the padded text then raises TextChanged like any other edit.
    ''' </summary>
    Private Sub txtAlo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlo.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Or e.KeyCode = Windows.Forms.Keys.Down Then
            If Len(txtAlo.Text) <> 0 Then
                txtAlo.Text = StrDup(3 - Len(txtAlo.Text), "0") & txtAlo.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they insert no character; otherwise only digits and
    ''' control keys such as Backspace get through, and every other key is discarded by setting
    ''' Handled.
    ''' </summary>
    Private Sub txtAlo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or _
               Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The lookup runs only once the text length reaches MaxLength. On success it calls
    ''' Recalcular_vwIfi, clears the error icon and moves to txtNombre; on failure it beeps, shows
    ''' the error and keeps focus here. If MaxLength is 3, pressing Enter on "5" pads it to "005"
    ''' and that triggers the lookup.
    ''' </summary>
    Private Sub txtAld_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAld.TextChanged
        If Len(txtAld.Text) = txtAld.MaxLength Then
            Leer_AlmacenD()
            If bolExisteAlm = False Then
                Beep()
                ErrorProv.SetError(txtAld, "No existe el almacen")
                txtAld.Focus()
            Else
                Recalcular_vwIfi()
                ErrorProv.SetError(txtAld, "")
                txtNombre.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pads the destination warehouse code in the same way as txtAlo, to three digits.
    ''' </summary>
    Private Sub txtAld_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAld.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Or e.KeyCode = Windows.Forms.Keys.Down Then
            If Len(txtAld.Text) <> 0 Then
                txtAld.Text = StrDup(3 - Len(txtAld.Text), "0") & txtAld.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same digits-only filter as txtAlo.
    ''' </summary>
    Private Sub txtAld_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAld.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or _
               Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' modRep decides which table is searched: 40 looks in OpeCli and 37 in OpePrv, and any other
    ''' value does nothing. strNum is assigned before Leer_Num because that method builds its
    ''' command from this field.
    ''' </summary>
    Private Sub txtNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNum.TextChanged
        Select Case modRep
            Case 40
                If Len(txtNum.Text) = txtNum.MaxLength Then
                    strNum = "SELECT * FROM OpeCli WHERE OpeCli_Cve = @Cve"
                    Leer_Num()
                    If bolExisteNum = False Then
                        Beep()
                        ErrorProv.SetError(txtNum, "No existe el cliente o concepto")
                        txtNum.Focus()
                    Else
                        Recalcular_vwIfi()
                        ErrorProv.SetError(txtNum, "")
                        txtNombre.Focus()
                    End If
                End If
            Case 37
                If Len(txtNum.Text) = txtNum.MaxLength Then
                    strNum = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve"
                    Leer_Num()
                    If bolExisteNum = False Then
                        Beep()
                        ErrorProv.SetError(txtNum, "No existe el proveedor")
                        txtNum.Focus()
                    Else
                        Recalcular_vwIfi()
                        ErrorProv.SetError(txtNum, "")
                        txtNombre.Focus()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Pads the number to five digits, so "42" becomes "00042".
    ''' </summary>
    Private Sub txtNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNum.KeyDown
        With txtNum
            If e.KeyCode = Windows.Forms.Keys.Enter Or e.KeyCode = Windows.Forms.Keys.Down Then
                If Len(txtNum.Text) <> 0 Then
                    txtNum.Text = StrDup(5 - Len(txtNum.Text), "0") & txtNum.Text
                End If
            End If
        End With
    End Sub

    Private Sub txtNum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNum.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or _
               Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' frmConAlm is shown modally, and its result is read from modClaveAlm, where an empty value
    ''' leaves focus on the box. A chosen key is written to txtAlo before Procesa_grid re-filters
    ''' the grid and Leer_Almacen loads the name into strNomAlm.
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
    ''' Assigning txtAld.Text also raises TextChanged, which already runs Leer_AlmacenD when the key
    ''' fills MaxLength, so the lookup can run twice here.
    ''' </summary>
    Private Sub mnuConAld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAld.Click
        frmConAlm.ShowDialog()
        If modClaveAlm = "" Then
            txtAld.Focus()
        Else
            txtAld.Text = modClaveAlm
            Procesa_grid()
            Leer_AlmacenD()
            txtNombre.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the warehouse pickers, this does not re-filter the grid. Setting txtNum.Text raises
    ''' TextChanged, which performs the client or supplier lookup once the key reaches MaxLength;
    ''' modRep values other than 40 and 37 do nothing.
    ''' </summary>
    Private Sub mnuConCat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCat.Click
        Select Case modRep
            Case 40
                frmConCli.ShowDialog()
                If modClaveCli = "" Then
                    txtNum.Focus()
                Else
                    txtNum.Text = modClaveCli
                    txtNombre.Focus()
                End If
            Case 37
                frmConPrv.ShowDialog()
                If modClavePrv = "" Then
                    txtNum.Focus()
                Else
                    txtNum.Text = modClavePrv
                    txtNombre.Focus()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The group key is written to txtGpo before Procesa_grid, because Ejecuta_Filtro reads that
    ''' box for the aGpo clause.
    ''' </summary>
    Private Sub cmnuGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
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
    ''' The selection key must be in txtSel before Procesa_grid, because its numeric value becomes
    ''' the SUBSTRING position in the filter; afterwards focus moves to txtGpo.
    ''' </summary>
    Private Sub mnuConSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSel.Click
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
    ''' bolExisteNum is cleared first, so an exception leaves it False. Unlike Leer_Almacen, the
    ''' flag becomes True whenever the reader has rows, even if column 2 cannot be read as a string;
    ''' in that case strNomNum is blanked. The connection string is set on every call before Open,
    ''' because Finally closes and disposes the shared connection.
    ''' </summary>
    Private Sub Leer_Num()
        Try
            bolExisteNum = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdNum = New SqlCommand(strNum, cnnBDOpe)
            ' ParamStr sends a blank key as DBNull; with standard SQL null comparison, "= NULL"
            ' matches no row, so the flag stays False.
            cmdNum.Parameters.AddWithValue("@Cve", ParamStr(txtNum.Text))
            dapNum.SelectCommand = New SqlCommand(strNum, cnnBDOpe)
            darNum = cmdNum.ExecuteReader()

            If darNum.HasRows = True Then
                If darNum.Read Then
                    Try
                        strNomNum = darNum.GetString(2).Trim
                    Catch ex As Exception
                        strNomNum = ""
                    End Try
                End If
                bolExisteNum = True
            End If
        Catch ee As Exception
            MessageBox.Show(ee.Message.ToString)
        Finally
            cmdNum.Dispose()
            dapNum.Dispose()
            If darNum IsNot Nothing Then darNum.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the origin warehouse from txtAlo. The flag is set only after a successful Read, and if
    ''' column 1 cannot be read, strNomAlm keeps whatever value it held before.
    ''' </summary>
    Private Sub Leer_Almacen()
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            cmdAlm.Parameters.AddWithValue("@Clave", ParamStr(txtAlo.Text))
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader()
            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        strNomAlm = darAlm.GetString(1).Trim
                    Catch ex As Exception

                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ee As Exception
            MessageBox.Show(ee.Message.ToString)
        Finally
                cmdAlm.Dispose()
                dapAlm.Dispose()
                If darAlm IsNot Nothing Then darAlm.Close()
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same query as Leer_Almacen, but for txtAld, with the name stored in strNomAlmD. Both methods
    ''' write bolExisteAlm, so the flag reflects whichever of them ran last.
    ''' </summary>
    Private Sub Leer_AlmacenD()
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            cmdAlm.Parameters.AddWithValue("@Clave", ParamStr(txtAld.Text))
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader()
            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        strNomAlmD = darAlm.GetString(1).Trim
                    Catch ex As Exception

                    End Try
                    bolExisteAlm = True
                End If
            End If

        Catch ee As Exception
            MessageBox.Show(ee.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick. CurrentRowIndex is -1 when the grid has no current row,
    ''' and in that case nothing is copied.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        Dim intCurrRow As Integer
        intCurrRow = grdCdx.CurrentRowIndex
        If intCurrRow <> -1 Then
            Asigna_campos()
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the filter and rebinds the grid to davCdx. If a row remains, it moves to the
    ''' first filtered row so that the module fields match what is shown. Asigna_campos indexes
    ''' davCdx by the grid row index, which only lines up because the grid is bound to that same
    ''' view.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        grdCdx.DataSource = davCdx
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(0)
            Asigna_campos()
        End If
    End Sub

    ''' <summary>
    ''' Every clause is built each time, but a clause is joined with AND only when its control holds
    ''' a value; with nothing set the filter is "", which shows all rows.
    ''' </summary>
    Private Sub Ejecuta_Filtro()

        Dim intI As Integer

        ' A prefix match on the description: typing "Tor" gives (aDes LIKE 'Tor*'), and PreparaStr
        ' doubles any single quotes.
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        ' The type is compared by the combo's index as text, so index 2 gives (aTip = '2').
        strFilTip = "(aTip = " & PreparaStr(cmbTip.SelectedIndex.ToString) & ")"
        ' Tests one character of aSel at the position typed in txtSel: "3" gives
        ' (SUBSTRING(aSel,3,1) = '1').
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        ' Keeps rows in which Ini or any of the month columns Ene through Dic differs from '0'.
        strFilZro = "(Ini <> " & PreparaStr(0) & " OR Ene <> " & PreparaStr(0) & " OR Feb <> " & _
                    PreparaStr(0) & " OR Mar <> " & _
                    PreparaStr(0) & " OR Abr <> " & _
                    PreparaStr(0) & " OR May <> " & _
                    PreparaStr(0) & " OR Jun <> " & _
                    PreparaStr(0) & " OR Jul <> " & _
                    PreparaStr(0) & " OR Ago <> " & _
                    PreparaStr(0) & " OR Sep <> " & _
                    PreparaStr(0) & " OR Oct <> " & _
                    PreparaStr(0) & " OR Nov <> " & _
                    PreparaStr(0) & " OR Dic <> " & _
                    PreparaStr(0) & ")"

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
        ' Val of blank or non-numeric text is 0, so the selection clause is added only for
        ' positions 1 and above, matching SUBSTRING's one-based start.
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

        If chkZero.Checked = True Then
            If strFiltro = "" Then
                strFiltro = strFilZro
            Else
                strFiltro = strFiltro & " AND " & strFilZro
            End If

        End If

        ' modStrFiltro keeps the same expression for other code of the form to reuse.
        davCdx.RowFilter = strFiltro
        modStrFiltro = strFiltro


    End Sub

    ''' <summary>
    ''' Copies the key, description and aUco of the grid's current row into module fields, and
    ''' stores that row index in intS. Only aUco is guarded, so a null or missing aUco becomes
    ''' blank, while aCve and aDes are read directly.
    ''' </summary>
    Private Sub Asigna_campos()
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
        ToolTip1.SetToolTip(grdCdx, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Runs strCdx, which must be set before the call, into table tabCdx and binds its default view
    ''' to grdCdx. When rows exist, it selects the first one and copies its fields through
    ''' Asigna_campos. Errors are shown in a message box, and the adapter, dataset and connection
    ''' are released in Finally.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If dasCdx IsNot Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx
                Dim intCurrRow As Integer
                intCurrRow = grdCdx.CurrentRowIndex
                If intCurrRow <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                    Asigna_campos()
                End If
            End If

        Catch ee As Exception
            MessageBox.Show(ee.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the same data as Exhibe_grid into datCdx and davCdx, but neither binds the grid nor
    ''' selects a row, so the caller decides when to display it.
    ''' </summary>
    Private Sub Exhibe_grid2()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If dasCdx IsNot Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ee As Exception
            MessageBox.Show(ee.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills davMov from strMov over cnnBDOpeMov without setting its connection string or opening
    ''' it. A DataAdapter opens a closed connection for the Fill and closes it again, so the
    ''' connection's setup is left to the caller.
    ''' </summary>
    Private Sub Leer_Mov()
        Try
            dapMov.SelectCommand = New SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet()
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")

            If dasMov IsNot Nothing Then
                davMov = New DataView()
                davMov = dasMov.Tables("tblMov").DefaultView
            End If

        Catch ee As Exception
            MessageBox.Show(ee.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the previous movement data, then loads strMov2 into davMov2 over its own connection
    ''' cnnBDOpeMov2, which is opened and closed here.
    ''' </summary>
    Private Sub Leer_Mov2()
        Dim strMov As String
        Try
            dasMov2.Clear()
            datMov2.Clear()
            cnnBDOpeMov2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov2.Open()

            dapMov2.SelectCommand = New SqlCommand(strMov2, cnnBDOpeMov2)
            dasMov2 = New DataSet()
            dapMov2.Fill(dasMov2, "tblMov2")
            datMov2 = dasMov2.Tables("tblMov2")

            If dasMov2 IsNot Nothing Then
                davMov2 = New DataView()
                davMov2 = dasMov2.Tables("tblMov2").DefaultView
            End If

        Catch ee As Exception
            MessageBox.Show(ee.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov2.Dispose()
            dasMov2.Dispose()
            cnnBDOpeMov2.Close()
            cnnBDOpeMov2.Dispose()
        End Try
        strMov = davMov2.Count.ToString
    End Sub

    ''' <summary>
    ''' The group's description from column 1 goes to strGpoDes, blank if it cannot be read, and
    ''' bolExisteGpo is set only after a successful Read.
    ''' </summary>
    Private Sub Leer_Gpo()
        bolExisteGpo = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Clave", ParamStr(txtGpo.Text))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strGpoDes = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        strGpoDes = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If

        Catch ee As Exception
            MessageBox.Show(ee.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses its own connection, cnnBDOpeSel, rather than cnnBDOpe. As in Leer_Num, the flag follows
    ''' HasRows, and strSelDes is blanked if column 1 cannot be read.
    ''' </summary>
    Private Sub Leer_Sel()
        bolExisteSel = False
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM OpeSel WHERE OpeSel_Clave = @Clave"
            cmdSel = New SqlCommand(strSel, cnnBDOpeSel)
            cmdSel.Parameters.AddWithValue("@Clave", ParamStr(txtSel.Text))
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader()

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
        Catch ee As Exception
            MessageBox.Show(ee.Message.ToString)
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the rows of vwTipos into davTip and then calls Carga_CmbTip after Finally to fill the
    ''' combo from them.
    ''' </summary>
    Private Sub Cargar_CmbTip()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDOpe)
            dasTip = New DataSet()
            dapTip.Fill(dasTip, "tblTip")
            datTip = dasTip.Tables("tblTip")

            If dasTip IsNot Nothing Then
                davTip = New DataView()
                davTip = dasTip.Tables("tblTip").DefaultView
            End If

        Catch ee As Exception
            MessageBox.Show(ee.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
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
                cmbTip.Items.Add(dr1("ades"))
            Catch ex As Exception
            End Try
        Next
        cmbTip.Items.Add("Todos")

    End Sub

    Private Sub Carga_CmbMov()

        cmbMov.Items.Clear()

        cmbMov.Items.Add("Compras")
        cmbMov.Items.Add("Entradas")
        cmbMov.Items.Add("Notas crédito")
        cmbMov.Items.Add("Traspasos-E")
        cmbMov.Items.Add("Rendimiento-E")
        cmbMov.Items.Add("Prog Prod-E")
        cmbMov.Items.Add("Todos")
        cmbMov.SelectedIndex = 6
    End Sub

    Private Sub Carga_CmbMovSal()

        cmbMov.Items.Clear()

        cmbMov.Items.Add("Facturas")
        cmbMov.Items.Add("Salidas")
        cmbMov.Items.Add("Devoluciones")
        cmbMov.Items.Add("Traspasos-S")
        cmbMov.Items.Add("Ventas")
        cmbMov.Items.Add("Rendimiento-S")
        cmbMov.Items.Add("Nota de venta")
        cmbMov.Items.Add("Prog Prod-S")
        cmbMov.Items.Add("Todos")
        cmbMov.SelectedIndex = 8
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        txtGpo.Text = ""
        txtSel.Text = ""
        txtAlo.Text = "001"
        txtAld.Text = ""
        txtNum.Text = ""
        strNomNum = ""
        strNomAlmD = ""

        modGpo = ""
        modNomGpo = ""
        chkZero.Checked = False
        chkImp.Checked = False

        cmbTip.SelectedIndex = modTip
        Select Case modRep
            Case 37 'proveedores
                cmbMov.SelectedIndex = 6
            Case 40 'clientes
                cmbMov.SelectedIndex = 8
            Case 44
                cmbMov.Enabled = True
                cmbMov.SelectedIndex = 3
                cmbMov.Enabled = False

        End Select
    End Sub

    ''' <summary>
    ''' Builds a quoted literal for filter text: a blank value becomes NULL, and otherwise single
    ''' quotes are doubled and the result is trimmed, so " d'a " becomes 'd''a'. The numeric
    ''' arguments 0 and 1 arrive already converted to "0" and "1".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Used for SqlCommand parameters: a blank value becomes DBNull, and anything else is passed as
    ''' trimmed text.
    ''' </summary>
    Private Function ParamStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' intMax must be set before this call, because the bar runs from 0 up to intMax in steps of 1.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True

        'valor inicial (ejm: 0%)
        PBar1.Minimum = 0
        'valor final (ejm 100%)
        PBar1.Maximum = intMax
        'valor en el que empieza el ProgressBar
        PBar1.Value = 0
        'cantidad de avance
        PBar1.Step = 1

    End Sub

End Class
