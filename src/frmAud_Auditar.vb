' On load, the form reads recipes, supplies, basics and PLU rows from the operations database and
' shows counts of each group in labels. For each recipe it costs every component line from vwCdx,
' splitting the cost into raw material, labor and equipment. It derives a unit cost, a cost
' percentage and taxed prices, and stores them in columns of the loaded rows; no update command is
' issued here. Methods pass values through form fields (strClaveRec, strClaveBas, decPmi, the cost
' accumulators), so each caller must set those fields before the callee runs. Counts go into mod*
' variables, which the print button hands to the report form.
Imports System.Data.SqlClient

Public Class frmAud_Auditar

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' frmImp is shown modally by the print button; the other helpers are used during load to fetch
    ''' the logo and to cost basics.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    Private frmCalculando As New frmAud_Calculando
    Private frmImp As New frmAud_ImpReportes
    Private claCtoBas As New claseCostoBasico
    ''' <summary>
    ''' Every user of cnnBDOpe sets ConnectionString and opens it, then closes and disposes it in
    ''' Finally, so one object serves many short sessions in turn. cnnBDOpeCdx instead stays open
    ''' across the whole recipe loop.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeRec As New SqlConnection
    Dim cnnBDOpeCdx As New SqlConnection
    Dim dapRec As New SqlDataAdapter
    Dim dasRec As New DataSet
    Dim cmdRec As New SqlCommand
    Dim strRec, strPF, strClaveRec As String
    Dim davRec As New DataView
    Dim datRec As New DataTable
    Dim darRec As SqlDataReader
    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim cmdBas As New SqlCommand
    Dim darBas As SqlDataReader
    Dim strBas, strClaveBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable
    Dim dapIns As New SqlDataAdapter
    Dim dasIns As New DataSet
    Dim cmdIns As New SqlCommand
    Dim darIns As SqlDataReader
    Dim strIns As String
    Dim davIns As New DataView
    Dim datIns As New DataTable
    Dim dapPlu As New SqlDataAdapter
    Dim dasPlu As New DataSet
    Dim cmdPlu As New SqlCommand
    Dim darPlu As SqlDataReader
    Dim strPlu As String
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim strFiltro, strFilRad As String
    Dim dr1, dr2 As DataRow
    ''' <summary>
    ''' Cost accumulators shared between Calcular_CostoRecetas, which resets them for each recipe,
    ''' and Calcular_CostoUnitarioReceta, which adds into them and derives the totals.
    ''' </summary>
    Dim decPmi, decPreVta, decPorCto1, decPorCto2 As Decimal
    Dim decCtoRec, decPde, decCtoBas, decCto, decFr As Decimal
    Dim decCtoMap As Decimal
    Dim decCtoMao As Decimal
    Dim decCtoEqu As Decimal
    Dim decCtoDir As Decimal
    Dim decManInt As Decimal
    Dim decUsoHer As Decimal
    Dim decCtoInd As Decimal
    Dim decCtoUni As Decimal
    ''' <summary>
    ''' Loop counters are fields, so nested routines must not reuse the caller's counter; the recipe
    ''' loop uses intI and the component loop uses intJ.
    ''' </summary>
    Dim intJ As Integer
    Dim intI As Integer
    Dim intOpc As Integer
    Dim intRec As Integer
    Dim bolExisteRec As Boolean

    Private Sub frmAud_Auditar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Cursor.Current = Cursors.WaitCursor
        ' Recipes are loaded and costed before their filters run, because the aPoc filters depend
        ' on values computed in this pass.
        Recetas_a_Verificar()
        Calcular_insumos()
        ' Calcular_insumos writes lblBas from modBas before this call refreshes modBas, so
        ' Calcular_Basicos must come after it to leave the current count on screen.
        Calcular_Basicos()
        Verifica_Plus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        'inicializa el boton activo y el boton que se activa
        Dim intIndice As Integer = tbaPrincipal.Buttons.IndexOf(e.Button)

        'Verifica el boton presionado
        Select Case intIndice
            ' modRep is set before ShowDialog so the report form reads it while open. The security
            ' entry is written only after the dialog closes, and any exception here is discarded
            ' before the cursor is restored.
            Case 2 'Imprimir
                Cursor.Current = Cursors.WaitCursor
                Try
                    modRep = 30
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Auditoria Recetas"
                    Registra_seguridad()
                Catch ex As Exception
                End Try
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub Recetas_a_Verificar()
        Carga_Recetas()
        Calcular_CostoRecetas()

        ' Taken before any RowFilter is set, so this is the count of all loaded recipes.
        modTotRec = davRec.Count

        ' Each RowFilter assignment replaces the previous one, so every count is independent of
        ' the others; the view is left filtered on aVen = 0 afterwards.
        strFiltro = "(aTip = 0)"
        davRec.RowFilter = strFiltro
        modAli = davRec.Count

        strFiltro = "(aTip = 1)"
        davRec.RowFilter = strFiltro
        modBeb = davRec.Count

        ' Counts recipes whose computed cost percentage exceeds the stored aPc1 target, including
        ' rows whose aPc1 is 0 but have a positive aPoc.
        strFiltro = "(aPoc > aPc1)"
        davRec.RowFilter = strFiltro
        modRecVer = davRec.Count

        strFiltro = "(aPc1 = 0)"
        davRec.RowFilter = strFiltro
        modRecMc = davRec.Count

        ' The threshold is concatenated into the filter text, e.g. modPctoMin 25 gives "(aPoc <
        ' 25)".
        strFiltro = "(aPoc < " & modPctoMin & ")"
        davRec.RowFilter = strFiltro
        modRecMin = davRec.Count

        strFiltro = "(aPoc > " & modPctoMax & ")"
        davRec.RowFilter = strFiltro
        modRecMax = davRec.Count

        strFiltro = "(aVen = 0)"
        davRec.RowFilter = strFiltro
        modRecPv = davRec.Count

        If modRecVer > 0 Then
            lblRecVer.Text = "Se detectaron" & "   " & modRecVer.ToString() & "   " & "Recetas"
            lblLeyenda.Text = "Que su porcentaje de costo es mayor que el ideal"
        Else
            lblRecVer.Text = ""
            lblLeyenda.Text = ""
        End If

        lblRec.Text = modTotRec
        lblAli.Text = modAli
        lblBeb.Text = modBeb
        lblPreVta.Text = modRecPv
        lblMarCto.Text = modRecMc
        lblMin.Text = modRecMin
        lblMax.Text = modRecMax

        ' "##0" shows whole numbers, so a threshold of 32.6 displays as 33.
        lblPctoMin.Text = Format(modPctoMin, "##0").ToString
        lblPctoMax.Text = Format(modPctoMax, "##0").ToString

        modPctoMin = modPctoMin
        modPctoMax = modPctoMax

    End Sub
    ''' <summary>
    ''' The table is named "grdIns" and davRec becomes its DefaultView, so later filters on davRec
    ''' and direct access through dasRec.Tables see the same rows. Disposing the DataSet in Finally
    ''' leaves its tables usable, which the costing loop relies on.
    ''' </summary>
    Private Sub Carga_Recetas()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strRec = "SELECT * FROM vwRec "
            dapRec.SelectCommand = New SqlCommand(strRec, cnnBDOpe)
            dasRec = New DataSet
            dapRec.Fill(dasRec, "grdIns")
            datRec = dasRec.Tables("grdIns")
            If dasRec Is Nothing Then
            Else
                davRec = New DataView
                davRec = dasRec.Tables("grdIns").DefaultView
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
    ''' <summary>
    ''' Requires Carga_Recetas first. The loop bound comes from davRec while rows are read from the
    ''' table by index; this matches because no RowFilter has been set yet.
    ''' </summary>
    Private Sub Calcular_CostoRecetas()
        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx.Open()
        For intI = 0 To davRec.Count - 1
            Try
                dr1 = dasRec.Tables("grdIns").Rows(intI)
                Try
                    strClaveRec = dr1!aCve
                    Try
                        ' A null or non-numeric column fails the cast and falls back: aPmi, aPc1
                        ' and aPc2 to 0, and aVen to 1 so the percentage below does not divide by
                        ' a null price.
                        decPmi = dr1!aPmi
                    Catch ex As Exception
                        decPmi = 0
                    End Try
                    Try
                        decPreVta = dr1!aVen
                    Catch ex As Exception
                        decPreVta = 1
                    End Try
                    Try
                        decPorCto1 = dr1!aPc1
                    Catch ex As Exception
                        decPorCto1 = 0
                    End Try
                    Try
                        decPorCto2 = dr1!aPc2
                    Catch ex As Exception
                        decPorCto2 = 0
                    End Try
                    ' Reset for each recipe because Calcular_CostoUnitarioReceta adds into these
                    ' fields rather than assigning them.
                    decCtoMap = 0
                    decCtoMao = 0
                    decCtoEqu = 0
                    decCtoDir = 0
                    decManInt = 0
                    decUsoHer = 0
                    decCtoInd = 0
                    decCtoUni = 0
                    Calcular_CostoUnitarioReceta()

                    dr1.Item("aCmp") = decCtoMap
                    dr1.Item("aCmo") = decCtoMao
                    dr1.Item("aCeq") = decCtoEqu
                    dr1.Item("aCdi") = decCtoDir
                    dr1.Item("aCmi") = decManInt
                    dr1.Item("aCuh") = decUsoHer
                    dr1.Item("aCin") = decCtoInd
                    dr1.Item("aCun") = decCtoUni
                    ' Cost as a percentage of sale price, e.g. unit cost 30 over price 120 gives
                    ' 25. A stored aVen of 0 makes the Decimal division throw; the inner Catch
                    ' then ends the row, so aPoc, aVei, aVi1 and aVi2 keep their loaded values.
                    dr1.Item("aPoc") = decCtoUni / decPreVta * 100
                    ' Sale price with tax, e.g. 120 with modDecIva 16 gives 139.2.
                    dr1.Item("aVei") = decPreVta * (1 + modDecIva / 100)
                    If decPorCto1 = 0 Then
                        dr1.Item("aVi1") = 0
                    Else
                        ' Price that would hit the target percentage, taxed: cost 30 at aPc1 25
                        ' gives 120, times 1.16 gives 139.2. A zero target stores 0 instead of
                        ' dividing.
                        dr1.Item("aVi1") = decCtoUni * 100 / decPorCto1 * (1 + modDecIva / 100)
                    End If
                    If decPorCto2 = 0 Then
                        dr1.Item("aVi2") = 0
                    Else
                        dr1.Item("aVi2") = decCtoUni * 100 / decPorCto2 * (1 + modDecIva / 100)
                    End If

                Catch ex As Exception

                End Try
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        Next
        cnnBDOpeCdx.Close()
        cnnBDOpeCdx.Dispose()
    End Sub
    ''' <summary>
    ''' Precondition: strClaveRec holds the recipe key, cnnBDOpeCdx is open, and the accumulators
    ''' and decPmi are set by the caller.
    ''' </summary>
    Private Sub Calcular_CostoUnitarioReceta()
        Try
            strCdx = "SELECT * FROM vwCdx WHERE aCve = @aCve"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@aCve", ParametroStr(strClaveRec))
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If dasCdx Is Nothing Then
            Else
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                decCtoRec = 0
                ' Each line adds into one of three accumulators. After the loop, labor gets two
                ' percentage add-ons (decPmi and modDecUsoHer), raw material gets modDecInd, and
                ' the unit cost sums all six. Example: material 100, labor 40, equipment 10,
                ' decPmi 5, modDecUsoHer 3, modDecInd 10 give 2, 1.2 and 10, so the unit cost is
                ' 163.2.
                For intJ = 0 To davCdx.Count - 1
                    Try
                        dr2 = dasCdx.Tables("tblCdx").Rows(intJ)
                        Try
                            decPde = dr2!aPde
                        Catch ex As Exception
                            decPde = 0
                        End Try

                        '1  MATERIA PRIMA
                        '2  MANO DE OBRA
                        '3  EQUIPO
                        '4  BASICOS

                        If Mid(dr2!aIns, 1, 1) = "4" Then
                            ' Supply codes whose first character is "4" are basics: their cost
                            ' comes from claseCostoBasico for that key and is divided by the yield
                            ' factor read from OpeBas.
                            strClaveBas = dr2!aIns
                            claCtoBas.ClaveBasico = strClaveBas
                            claCtoBas.Calcular_CostoBasico()
                            decCtoBas = claCtoBas.CostoBasico
                            ' Reads strClaveBas, set just above, and opens and closes cnnBDOpe for
                            ' every basic line.
                            Leer_decFr()
                            ' Quantity plus waste percentage times cost per yield unit, e.g. aVol
                            ' 2, aPde 10, cost 50, factor 5 gives 2 × 1.1 × 10 = 22.
                            decCto = dr2!aVol * (1 + (decPde / 100)) * (decCtoBas / decFr)

                            ' Inside this branch the first character is always "4", so the cost
                            ' always lands in raw material.
                            Select Case Val(Mid(dr2!aIns, 1, 1))
                                Case 1, 4
                                    'Costo materia prima
                                    decCtoMap = decCtoMap + decCto
                                Case 2
                                    'Costo mano de obra
                                    decCtoMao = decCtoMao + decCto
                                Case 3
                                    'Costo equipo
                                    decCtoEqu = decCtoEqu + decCto
                            End Select
                        Else
                            Try
                                ' Other supplies use the unit price aPan, e.g. aVol 0.5, no waste,
                                ' aPan 40 gives 20. A null aVol or aPan throws, and the empty
                                ' Catch drops that line from the totals.
                                decCto = dr2!aVol * (1 + (decPde / 100)) * dr2!aPan

                                ' Val returns 0 for a non-digit first character, and codes outside
                                ' 1 to 3 match no Case, so such lines add nothing.
                                Select Case Val(Mid(dr2!aIns, 1, 1))
                                    Case 1, 4 'Materia prima y Básicos
                                        'Costo materia prima
                                        decCtoMap = decCtoMap + decCto
                                    Case 2
                                        'Costo mano de obra
                                        decCtoMao = decCtoMao + decCto
                                    Case 3
                                        'Costo equipo
                                        decCtoEqu = decCtoEqu + decCto

                                End Select
                            Catch ex As Exception

                            End Try
                        End If
                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString)
                    End Try
                Next
                'Costo directo
                decCtoDir = decCtoMap + decCtoMao + decCtoEqu
                'Mano de obra
                decManInt = decCtoMao * (decPmi / 100)
                'Uso de herramienta
                decUsoHer = decCtoMao * (modDecUsoHer / 100)
                'Costo indirecto
                decCtoInd = decCtoMap * (modDecInd / 100)

                'Costo Unitario
                decCtoUni = decCtoMap + decCtoMao + decCtoEqu + decManInt + decUsoHer + decCtoInd
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub
    Private Sub Leer_decFr()
        decFr = 1
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = @OpeBas_Cve"
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            cmdBas.Parameters.AddWithValue("@OpeBas_Cve", ParametroStr(strClaveBas))
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand.Parameters.AddWithValue("@OpeBas_Cve", ParametroStr(strClaveBas))
            darBas = cmdBas.ExecuteReader
            ' decFr starts at 1, so a missing OpeBas row, or a null or non-decimal column 9, gives 1.
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        ' Column 9 is taken by position from SELECT *, so the factor depends on
                        ' the column order of OpeBas.
                        decFr = darBas.GetDecimal(9)
                    Catch ex As Exception
                        decFr = 1
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If darBas IsNot Nothing Then darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Calcular_insumos()
        Carga_Insumos()
        ' Taken before any filter, so this is the total number of supplies.
        modInsTot = davIns.Count

        ' aSup 1, 2 and 3 split supplies into raw material, labor and equipment counts, matching
        ' the code groups used when costing.
        strFiltro = "(aSup = 1)"
        davIns.RowFilter = strFiltro
        modInsMp = davIns.Count

        strFiltro = "(aSup = 2)"
        davIns.RowFilter = strFiltro
        modInsMo = davIns.Count

        strFiltro = "(aSup = 3)"
        davIns.RowFilter = strFiltro
        modInsEq = davIns.Count

        lblIns.Text = modInsTot
        lblMp.Text = modInsMp
        lblMo.Text = modInsMo
        lblEq.Text = modInsEq
        ' modBas still holds its earlier value here; Calcular_Basicos runs next and sets this
        ' label again.
        lblBas.Text = modBas

    End Sub

    Private Sub Calcular_Basicos()
        Carga_Basicos()
        ' Basics are only counted; no filter is applied to davBas.
        modBas = davBas.Count
        lblBas.Text = modBas
    End Sub

    ''' <summary>
    ''' Same load pattern as Carga_Recetas, against vwIns into table "grdInsu".
    ''' </summary>
    Private Sub Carga_Insumos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM vwIns "
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            dasIns = New DataSet
            dapIns.Fill(dasIns, "grdInsu")
            datIns = dasIns.Tables("grdInsu")
            If dasIns Is Nothing Then
            Else
                davIns = New DataView
                davIns = dasIns.Tables("grdInsu").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
            dasIns.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same load pattern against vwBas into table "grdBas".
    ''' </summary>
    Private Sub Carga_Basicos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strBas = "SELECT * FROM vwBas "
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "grdBas")
            datBas = dasBas.Tables("grdBas")
            If dasBas Is Nothing Then
            Else
                davBas = New DataView
                davBas = dasBas.Tables("grdBas").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Verifica_Plus()
        Carga_Plus()

        ' PreparaStr quotes every value, so these are string comparisons. The loop below counts the
        ' plus with a recipe among these same rows.
        strFiltro = "(aSup <> " & PreparaStr(9) & ")" _
                  & " AND (aLen = " & PreparaStr(5) & ")" _
                  & " AND (aMo1 <> " & PreparaStr(0) & " AND aMo2 <> " & PreparaStr(0) & ")"
        davPlu.RowFilter = strFiltro
        ' Total of PLU rows passing the filter, before checking for recipes.
        modTotPlus = davPlu.Count

        intRec = 0

        For intI = 0 To davPlu.Count - 1
            Try
                ' Rows come through the filtered view, so only PLUs counted in modTotPlus are
                ' checked.
                dr1 = davPlu(intI).Row
                strClaveRec = dr1.Item("aPlu")
                ' Keys starting with "9" are skipped. A five-character key gets a "5" prefix to
                ' form the recipe key, e.g. "01234" becomes "501234", which Leer_Rec looks up in
                ' OpeRec.
                If Mid(strClaveRec, 1, 1) <> "9" Then
                    If Len(strClaveRec.Trim) = 5 Then
                        strClaveRec = "5" & strClaveRec
                        Leer_Rec()
                        If bolExisteRec = True Then
                            intRec = intRec + 1
                        End If
                    End If

                End If

            Catch e As Exception
                MessageBox.Show(e.Message.ToString)
            End Try

        Next

        ' PLUs without a matching recipe, e.g. 120 filtered PLUs with 95 recipes found gives 25.
        modPlus = modTotPlus - intRec

        lblPlu.Text = Format(modPlus, "###0").ToString
        lblTotPlus.Text = Format(modTotPlus, "###0").ToString

    End Sub

    ''' <summary>
    ''' Same load pattern against vwPlu into table "grdPlu"; Verifica_Plus applies its filter
    ''' afterwards.
    ''' </summary>
    Private Sub Carga_Plus()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPlu = "SELECT * FROM vwPlu "
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDOpe)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "grdPlu")
            datPlu = dasPlu.Tables("grdPlu")
            If dasPlu Is Nothing Then
            Else
                davPlu = New DataView
                davPlu = dasPlu.Tables("grdPlu").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sets bolExisteRec from strClaveRec. The flag is cleared first, so a failed query leaves it
    ''' False. Only row existence is checked; no columns are read.
    ''' </summary>
    Private Sub Leer_Rec()
        Try
            bolExisteRec = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = @OpeRec_Cve"
            cmdRec = New SqlCommand(strRec, cnnBDOpe)
            cmdRec.Parameters.AddWithValue("@OpeRec_Cve", ParametroStr(strClaveRec))
            dapRec.SelectCommand = New SqlCommand(strRec, cnnBDOpe)
            dapRec.SelectCommand.Parameters.AddWithValue("@OpeRec_Cve", ParametroStr(strClaveRec))
            darRec = cmdRec.ExecuteReader
            If darRec.HasRows Then
                bolExisteRec = True
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdRec.Dispose()
            dapRec.Dispose()
            If darRec IsNot Nothing Then darRec.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a quoted literal for RowFilter text: single quotes are doubled and the value trimmed,
    ''' e.g. "a'b" gives "'a''b'". A blank value yields the unquoted word NULL. Integer arguments
    ''' are converted to strings on the call.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''") 'debe ir con comilla simple
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Trims the key for a SqlParameter and turns Nothing or blank into DBNull, so the query
    ''' receives SQL NULL rather than an empty string.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

End Class
