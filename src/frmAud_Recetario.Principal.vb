' Browses the recipes read from the vwRec view and prints them, either the selected recipe or
' every recipe left by the current filter. Exhibe_gridRecetas fills the DataView davRec.
' Procesa_grid rebuilds its RowFilter from the name, group, selection, cost-percentage,
' recipe-type and ingredient controls. It then cascades the selection from the recipe grid
' (grdIns) to its detail grid (grdCdx) through Procesa_Receta, and from there to grdCdxBas through
' Procesa_Basico. The flag bolLoad stops the change handlers from refiltering while the filters
' are being initialised. Settings for the report and lookup dialogs are passed through the shared
' mod* variables before each dialog opens.
Option Explicit On 
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmAud_Recetario
    Inherits System.Windows.Forms.Form

#Region " Variables Generales "
#End Region

#Region " Variables Menu Contextual "
#End Region

#Region " Variables Filtros "
#End Region

#Region " Variables de operación "
#End Region

#Region " Controles de clases "

#End Region

    ''' <summary>
    ''' The order matters here. Combos are filled and filters initialised while bolLoad is True, so
    ''' the change handlers do not call Procesa_grid before davRec exists. Exhibe_gridRecetas then
    ''' creates davRec, and only after that does Procesa_grid apply the filter and pick the first
    ''' recipe.
    ''' </summary>
    Private Sub frmAud_Recetario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveBas = ""
        modClaveRec = ""
        Cargar_CmbTip()
        Carga_Combo()
        bolLoad = True
        Inicializar_filtros()
        bolLoad = False
        Exhibe_gridRecetas()
        Calcular_CostoRecetas()
        Procesa_grid()
        grdCdx.CaptionBackColor = Color.Orange
        grdCdxBas.CaptionBackColor = Color.Green
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        ' modStaRep = 1 disables toolbar button 4, the one that returns the chosen recipe and
        ' closes the form.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons.Item(4).Enabled = False
        End If
        ' modRepRec 28 gives the analysis caption; any other value gives the query caption.
        Select Case modRepRec
            Case 28
                Me.Text = "Sistema de Costos - Analizar Recetas"
            Case Else
                Me.Text = "Sistema de Costos - Consultar Recetas"
        End Select
        Autoriza_MenuContext()
    End Sub

    ''' <summary>
    ''' Maps each context-menu slot to a character position in modOpciones: slot 1 (mnuIns) uses
    ''' position 10 and slot 2 (mnuBas) uses position 13. Autoriza_opcion takes no parameters, so it
    ''' reads intJ and intAut from here. Slots above 2 are left untouched. Carga_controles must run
    ''' first so that ctrlMenu holds the menu items.
    ''' </summary>
    Private Sub Autoriza_MenuContext()
        Carga_controles()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 10
                    Autoriza_opcion()
                Case 2
                    intAut = 13
                    Autoriza_opcion()
                Case Else
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Mid is 1-based. For example, a "1" at character 10 of modOpciones enables mnuIns. Any other
    ''' character, or a string too short to reach intAut (Mid then returns ""), disables the item.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only slots 1 and 2 are filled; slot 0 is not used.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuIns
        ctrlMenu(2) = mnuBas
    End Sub
   
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Only button indexes 2, 4, 6 and 8 do anything; clicks on any other index are ignored.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Clears every filter and re-applies the now-empty filter, which shows all recipes
            ' again.
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            Case 4 'Regresar
                ' Exceptions from either call are swallowed, so a failure in Asigna_strClaveRec
                ' leaves the form open without a message.
                Try
                    Asigna_strClaveRec()
                    Me.Close()
                Catch ex As Exception
                End Try
            Case 6 'Imprimir receta
                ' modExh tells the report dialog whether to display the recipe before printing (1)
                ' or send it directly to the printer (0), as the Recetario confirmation text
                ' describes.
                If chkExh.Checked = True Then
                    modExh = 1
                Else
                    modExh = 0
                End If
                Cursor.Current = Cursors.WaitCursor
                ' The title is set only when an ingredient filter key exists. The first character
                ' of strCveIns being "4" marks it as a basic, for example "4..." gives "Contienen
                ' básico: " followed by the key and name.
                If strClaveIns <> "" Then
                    If Mid(strCveIns, 1, 1) = "4" Then
                        modTit = "Contienen básico: " & strClaveIns & " " & strNomIns.Trim
                    Else
                        modTit = "Contienen insumo: " & strClaveIns & " " & strNomIns.Trim
                    End If
                Else
                    modTit = ""
                End If
                ' Builds the group/selection tag, for example group "005" and selection "012" give
                ' "G005  S012", and selection alone gives "S012".
                strGpoSel = ""
                If txtGpo.Text <> "" Then strGpoSel = "G" & txtGpo.Text
                If txtSel.Text <> "" Then
                    If strGpoSel = "" Then
                        strGpoSel = "S" & txtSel.Text
                    Else
                        strGpoSel = strGpoSel & "  S" & txtSel.Text
                    End If
                End If
                modGpoSel = strGpoSel
                ' Example: sign ">", percentage "30" and a type item give "M>30" followed by three
                ' spaces and the item text.
                modMarTip = "M" & cmbSigno.Text & cmbPorCto.Text & "   " & cmbTip.SelectedItem
                ' chkReceta unchecked selects report 28, which includes cost; checked selects
                ' report 29, the "without cost" variant.
                If chkReceta.Checked = False Then
                    modRep = 28
                    strMsg = "con imágen"
                Else
                    modRep = 29
                    strMsg = "con imágen sin costo"
                End If

                ' Saves the row positions, because the reads and the dialog below can move the
                ' grid selection; they are restored afterwards.
                intIdxRec = grdIns.CurrentRowIndex
                intIdxBas = grdCdx.CurrentRowIndex
                ' Any exception here skips the audit entry and the selection restore, and shows the
                ' error message.
                Try
                    Dispose_ImagenRec()
                    Leer_CdxRec()
                    Calcular_CostoDeBasicos()
                    Ejecuta_Filtro()
                    modDataView = davCdxRec
                    frmImp.ShowDialog()
                    ' The audit entry is written only after the dialog returns.
                    strTipo = "R"
                    strActividad = "Reporte: Receta " & strMsg
                    Registra_seguridad()
                    If grdIns.CurrentRowIndex <> -1 Then
                        grdIns.CurrentRowIndex = intIdxRec
                        Procesa_Receta()
                        If grdCdx.CurrentRowIndex <> -1 Then
                            ' Row 0 is unselected first because Procesa_Receta's cascade
                            ' highlights it, and the saved row is then reselected.
                            grdCdx.UnSelect(0)
                            grdCdx.CurrentRowIndex = intIdxBas
                            grdCdx.Select(intIdxBas)
                        End If
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Prints every recipe in the filtered view. davRec.Count is shown in the confirmation
            ' so the user sees how many pages will result.
            Case 8 'Imprime Recetario**************
                If chkExh.Checked Then
                    Respuesta = MessageBox.Show("Está solicitando imprimir " & davRec.Count.ToString & " recetas," & vbCr & "en formato recetario (1 receta por hoja)." & vbCr & "Nota: Solicitó exhibir receta antes de imprimir.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                Else
                    Respuesta = MessageBox.Show("Está solicitando imprimir " & davRec.Count.ToString & " recetas," & vbCr & "en formato recetario (1 receta por hoja)." & vbCr & "Nota: Solicitó imprimir directamente en la impresora.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                End If
                ' DialogResult.Yes and MsgBoxResult.Yes share the same value, so this comparison
                ' works on the MessageBox.Show result.
                If Respuesta = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    ' Starts at the first filtered recipe. Each pass advances CurrentRowIndex to
                    ' intRec + 1 at the end of the loop.
                    grdIns.CurrentRowIndex = 0
                    If chkExh.Checked = True Then
                        modExh = 1
                    Else
                        modExh = 0
                    End If
                    ' Each pass selects one row, loads its ingredients and basics, and opens the
                    ' print dialog once. The audit entry is written once after the loop, when no
                    ' pass failed, using strMsg from the last pass.
                    Dim bolFalla As Boolean = False
                    For intRec = 0 To davRec.Count - 1
                        grdIns.Select(grdIns.CurrentRowIndex)
                        Procesa_Receta()
                        ' A recipe with no detail rows gets the placeholder key "000000", so the
                        ' basics area is refreshed instead of keeping the previous recipe's data.
                        If grdCdx.CurrentRowIndex <> -1 Then
                            grdCdx.CurrentRowIndex = 0
                            grdCdx.Select(grdCdx.CurrentRowIndex)
                            Procesa_Basico()
                        Else
                            strClaveBas = "000000"
                            Exhibe_cdxBas()
                        End If
                        If strClaveIns <> "" Then
                            If Mid(strCveIns, 1, 1) = "4" Then
                                ' Same title rule as in the single-recipe print. Only the report
                                ' numbers below differ.
                                modTit = "Ccontienen básico: " & strClaveIns & " " & strNomIns.Trim
                            Else
                                modTit = "Contienen insumo: " & strClaveIns & " " & strNomIns.Trim
                            End If
                        Else
                            modTit = ""
                        End If
                        strGpoSel = ""
                        If txtGpo.Text <> "" Then strGpoSel = "G" & txtGpo.Text
                        If txtSel.Text <> "" Then
                            If strGpoSel = "" Then
                                strGpoSel = "S" & txtSel.Text
                            Else
                                strGpoSel = strGpoSel & "  S" & txtSel.Text
                            End If
                        End If
                        modGpoSel = strGpoSel
                        modMarTip = "M" & cmbSigno.Text & cmbPorCto.Text & "   " & cmbTip.SelectedItem
                        If chkReceta.Checked = False Then
                            ' The batch uses reports 34 and 35 instead of 28 and 29, with and
                            ' without cost respectively.
                            modRep = 34
                            strMsg = "con imágen"
                        Else
                            modRep = 35
                            strMsg = "con imágen sin costo"
                        End If

                        intIdxRec = grdIns.CurrentRowIndex
                        intIdxBas = grdCdx.CurrentRowIndex
                        Try
                            Dispose_ImagenRec()
                            Leer_CdxRec()
                            Calcular_CostoDeBasicos()
                            Ejecuta_Filtro()
                            modDataView = davCdxRec
                            frmImp.ShowDialog()
                            If grdIns.CurrentRowIndex <> -1 Then
                                grdIns.CurrentRowIndex = intIdxRec
                                Procesa_Receta()
                                If grdCdx.CurrentRowIndex <> -1 Then
                                    grdCdx.UnSelect(0)
                                    grdCdx.CurrentRowIndex = intIdxBas
                                    grdCdx.Select(intIdxBas)
                                End If
                            End If
                        Catch ex As Exception
                            bolFalla = True
                            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        ' Clears the highlight on the printed row before moving to the next one,
                        ' so only one row is highlighted at a time.
                        grdIns.UnSelect(grdIns.CurrentRowIndex)
                        grdIns.CurrentRowIndex = intRec + 1
                    Next
                    ' Reselects whichever row the loop ended on; the check skips this when the
                    ' view is empty.
                    If davRec.Count > 0 Then grdIns.Select(grdIns.CurrentRowIndex)
                    If Not bolFalla Then
                        strTipo = "R"
                        strActividad = "Reporte: Recetario Recetas " & strMsg
                        Registra_seguridad()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' This handler and the three combo handlers below refilter on every change, except while
    ''' bolLoad is True during Load.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bolLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        If bolLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbPorCto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPorCto.SelectedIndexChanged
        If bolLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        If bolLoad = False Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Val turns the typed digit into the type. Types 0 through 4 clear the error and jump to the
    ''' ingredient field. Any other number, for example 7, beeps and keeps the focus here.
    ''' </summary>
    Private Sub txtTip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        If txtTip.Text <> "" Then
            Select Case Val(txtTip.Text)
                Case 0, 1, 2, 3, 4
                    ErrorProv.SetError(txtTip, "")
                    txtIns.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTip, "Sólo se permite tipo 0,1,2,3 y 4")
                    txtTip.Focus()
            End Select
        End If
    End Sub

    Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Return, Tab and Escape must be tested first: they are control characters and would otherwise
    ''' pass the second test. Digits and other control keys such as Backspace are kept, and every
    ''' other key is discarded.
    ''' </summary>
    Private Sub txtTip_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTip.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf (Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar)) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The lookup runs only once the code is full length. The full key is type plus code, and type
    ''' "4" looks up a basic instead of an ingredient. When nothing is found, the method exits
    ''' before refiltering. Actualiza_Receta runs before Procesa_grid, whose filter adds aFil = "1"
    ''' whenever txtIns has text.
    ''' </summary>
    Private Sub txtIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If Len(txtIns.Text) = txtIns.MaxLength Then
            strClaveIns = txtTip.Text & txtIns.Text
            If txtTip.Text = "4" Then 'Básico
                Leer_Bas()
                If bolExisteIns Then
                    ErrorProv.SetError(txtIns, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtIns, "No existe el insumo")
                    txtIns.Focus()
                    Exit Sub
                End If
            Else
                Leer_Ins()
                If bolExisteIns Then
                    ErrorProv.SetError(txtIns, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtIns, "No existe el insumo")
                    txtIns.Focus()
                    Exit Sub
                End If
            End If
            Actualiza_Receta()
            Procesa_grid()
            txtGpo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Pads short codes with leading zeros to five digits, for example "12" becomes "00012".
    ''' Setting Text raises TextChanged, which then performs the lookup when five matches MaxLength.
    ''' </summary>
    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) <> txtIns.MaxLength Then
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf (Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar)) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A full group code refilters directly, while a partial one is zero-padded to three digits
    ''' first ("5" becomes "005"). An empty field does not refilter, and focus moves on in all
    ''' cases.
    ''' </summary>
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) = txtGpo.MaxLength Then
                Procesa_grid()
            ElseIf Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
                Procesa_grid()
            End If
            txtSel.Focus()
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf (Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar)) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same padding rule as the group field. Here an empty field only moves the focus.
    ''' </summary>
    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtSel.Text) = txtSel.MaxLength Then
                Procesa_grid()
                txtNombre.Focus()
            ElseIf Len(txtSel.Text) = 0 Then
                txtNombre.Focus()
            Else
                txtSel.Text = StrDup(3 - Len(txtSel.Text), "0") & txtSel.Text
                Procesa_grid()
                txtNombre.Focus()
            End If
        End If
    End Sub

    Private Sub txtSel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSel.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf (Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar)) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' modStaRep is reset to 0 before the group lookup opens. The same variable decides at Load
    ''' whether the return button is disabled. An empty modClaveGpo after the dialog means nothing
    ''' was chosen.
    ''' </summary>
    Private Sub mnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGpo.Click
        modStaRep = 0
        frmConGpo.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Procesa_grid()
            txtSel.Focus()
        End If
    End Sub

    ''' <summary>
    ''' modAc is set to 0 before the selection lookup opens. An empty modClaveSel means nothing was
    ''' chosen.
    ''' </summary>
    Private Sub mnuSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSel.Click
        modAc = 0
        frmConSel.ShowDialog()
        If modClaveSel = "" Then
            txtSel.Focus()
        Else
            txtSel.Text = modClaveSel
            Procesa_grid()
            txtNombre.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Filters are cleared and reapplied before the lookup opens. A chosen key is split into type
    ''' and code, for example "100234" becomes "1" and "00234". txtTip is set first so that
    ''' txtIns_TextChanged builds strClaveIns with the new type when the full code arrives.
    ''' </summary>
    Private Sub mnuIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIns.Click
        modTip = 1
        modTipIns = 0
        Inicializar_filtros()
        Procesa_grid()
        frmConIns.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            txtTip.Enabled = True
            txtIns.Enabled = True
            txtTip.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as mnuIns but for basics, whose type character comes from modClaveBas itself.
    ''' </summary>
    Private Sub mnuBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBas.Click
        modTip = 1
        Inicializar_filtros()
        Procesa_grid()
        frmConBas.ShowDialog()
        If modClaveBas = "" Then
            txtIns.Focus()
        Else
            txtTip.Text = Mid(modClaveBas, 1, 1)
            txtIns.Text = Mid(modClaveBas, 2)
            strClaveIns = modClaveBas
        End If
    End Sub

    ''' <summary>
    ''' Handles both Click and CurrentCellChanged, so keyboard navigation also reloads the recipe
    ''' detail and its first basic.
    ''' </summary>
    Private Sub grdIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIns.Click, grdIns.CurrentCellChanged
        If grdIns.CurrentRowIndex <> -1 Then
            grdIns.Select(grdIns.CurrentRowIndex)
            Procesa_Receta()
            If grdCdx.CurrentRowIndex <> -1 Then
                grdCdx.CurrentRowIndex = 0
                grdCdx.Select(grdCdx.CurrentRowIndex)
                Procesa_Basico()
            Else
                strClaveBas = "000000"
                Exhibe_cdxBas()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a recipe behaves like the return button, and exceptions are swallowed in the
    ''' same way.
    ''' </summary>
    Private Sub grdIns_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.DoubleClick
        Try
            Asigna_strClaveRec()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the basic for the clicked detail row and then highlights the first row of its
    ''' breakdown grid.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
            Procesa_Basico()
            If grdCdxBas.CurrentRowIndex <> -1 Then
                grdCdxBas.CurrentRowIndex = 0
                grdCdxBas.Select(0)
            End If
        End If
    End Sub

    Private Sub grdCdxBas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdxBas.Click, grdCdxBas.DoubleClick
        If grdCdxBas.CurrentRowIndex <> -1 Then
            grdCdxBas.Select(grdCdxBas.CurrentRowIndex)
        End If
    End Sub

#Region " Filtros "
    ''' <summary>
    ''' Ejecuta_Proceso sets the RowFilter, and the grid is then rebound. When at least one recipe
    ''' remains, the first one is selected and the cascade to details and basics runs. When the
    ''' filter leaves no rows, the detail grids are not touched here.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdIns.DataSource = davRec
        If grdIns.CurrentRowIndex <> -1 Then
            grdIns.CurrentRowIndex = 0
            grdIns.Select(grdIns.CurrentRowIndex)
            Procesa_Receta()
            If grdCdx.CurrentRowIndex <> -1 Then
                grdCdx.CurrentRowIndex = 0
                grdCdx.Select(0)
                Procesa_Basico()
            Else
                strClaveBas = "000000"
                Exhibe_cdxBas()

                ' The basics picture is hidden when the selected recipe has no detail rows.
                Me.picBas.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every clause is built up front, but a clause joins the filter with AND only when its control
    ''' has a value. For example, a name and a group give the name clause AND the group clause. With
    ''' no values at all, the filter is empty and every row shows.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        ' EscapaLike is applied only to the typed text, before the trailing * that turns the
        ' condition into a prefix match on aDes.
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strFilIns = "(aFil = " & PreparaStr("1") & ")"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        ' aSel is tested at the character position given by the selection number; SUBSTRING in
        ' DataColumn expressions is 1-based. For example, selection "003" checks whether the 3rd
        ' character is "1".
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(CStr(1)) & ")"
        strFilPorCto = "(aPoc " & cmbSigno.Text & PreparaStr(cmbPorCto.Text) & ")"
        strFilTipRec = "(aTip = " & PreparaStr(cmbTip.SelectedIndex.ToString) & ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If
        ' Val is used, so "000" or an empty field (value 0) leaves out the selection clause.
        If Val(txtSel.Text) >= 1 Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If
        ' The ingredient clause is added whenever txtIns has text, even if the lookup did not find
        ' the code.
        If txtIns.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If
        ' Index 0 of cmbSigno means no comparison. Otherwise the chosen operator sits between aPoc
        ' and the percentage value.
        If cmbSigno.SelectedIndex > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilPorCto
            Else
                strFiltro = strFiltro & " AND " & strFilPorCto
            End If
        End If
        ' Index 5 of cmbTip means every type. Any other index is compared directly with aTip, so
        ' the order of the items in cmbTip must match the aTip codes.
        If cmbTip.SelectedIndex <> 5 Then
            If strFiltro = "" Then
                strFiltro = strFilTipRec
            Else
                strFiltro = strFiltro & " AND " & strFilTipRec
            End If
        End If
        ' The same expression is also stored in modStrFiltro.
        davRec.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub
#End Region

    ''' <summary>
    ''' Opens the connection, fills table "grdIns" of a new DataSet from vwRec, and binds its view
    ''' to grdIns. Finally disposes the adapter and DataSet and closes the connection, whether or
    ''' not the fill succeeded. A failure is only reported in a message box.
    ''' </summary>
    Private Sub Exhibe_gridRecetas()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strRec = "SELECT * FROM vwRec "
            dapRec.SelectCommand = New SqlCommand(strRec, cnnBDOpe)
            dasRec = New DataSet
            dapRec.Fill(dasRec, "grdIns")
            datRec = dasRec.Tables("grdIns")
            If dasRec IsNot Nothing Then
                ' davRec ends up as the table's DefaultView, so every RowFilter later set on
                ' davRec applies to that view.
                davRec = New DataView()
                davRec = dasRec.Tables("grdIns").DefaultView
                grdIns.DataSource = davRec
                If grdIns.CurrentRowIndex <> -1 Then
                    grdIns.CurrentRowIndex = 0
                    grdIns.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRec.Dispose()
            dasRec.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
End Class
