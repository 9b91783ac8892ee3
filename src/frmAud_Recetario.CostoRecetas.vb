' Computes recipe costs for the recipe grid and supports selecting recipes, basics and
' ingredients. Calcular_CostoRecetas walks each recipe row, zeroes the cost fields and calls
' Calcular_CostoUnitarioReceta. That method sums each composition line into one of three
' accumulators chosen by the first digit of the ingredient key, pricing basics through claCtoBas
' and Leer_decFr, and then derives the overhead costs. State moves through form fields rather than
' parameters: keys such as strClaveRec and strClaveBas must be set before a reader runs, and rows
' like dr1 and dr4 are shared between caller and callee. Each helper opens and closes its own
' connection, while the batch loops hold cnnBDOpeCdx open across all rows.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports ControlTextBoxString

Partial Public Class frmAud_Recetario
    Inherits System.Windows.Forms.Form
    'Receta
    Private Sub Calcular_CostoRecetas()
        ' The connection stays open for the whole loop, because Calcular_CostoUnitarioReceta
        ' builds each recipe's query on cnnBDOpeCdx.
        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx.Open()
        ' Rows are read by position from the grdIns table, and the loop bound comes from the
        ' view's count.
        For Me.intI = 0 To davRec.Count - 1
            Try
                dr1 = dasRec.Tables("grdIns").Rows(intI)
                Try
                    strClaveRec = CStr(dr1("aCve"))
                    Try
                        ' When a column is null or not numeric, each read below falls back to a
                        ' default: 0 for the percentages and 1 for the sale price, which keeps the
                        ' division by decPreVta defined.
                        decPmi = CDec(dr1("aPmi"))
                    Catch excIenPmi As Exception
                        decPmi = CDec(0)
                    End Try
                    Try
                        decPreVta = CDec(dr1("aVen"))
                    Catch excIenPreVta As Exception
                        decPreVta = CDec(1)
                    End Try
                    Try
                        decPorCto1 = CDec(dr1("aPc1"))
                    Catch excIenPc1 As Exception
                        decPorCto1 = CDec(0)
                    End Try
                    Try
                        decPorCto2 = CDec(dr1("aPc2"))
                    Catch excIenPc2 As Exception
                        decPorCto2 = CDec(0)
                    End Try
                    ' These fields must be zeroed here because Calcular_CostoUnitarioReceta only
                    ' adds into the three base accumulators; without the reset, one recipe's
                    ' totals would carry into the next.
                    decCtoMap = CDec(0)
                    decCtoMao = CDec(0)
                    decCtoEqu = CDec(0)
                    decCtoDir = CDec(0)
                    decManInt = CDec(0)
                    decUsoHer = CDec(0)
                    decCtoInd = CDec(0)
                    decCtoUni = CDec(0)
                    Calcular_CostoUnitarioReceta()
                    dr1("aCmp") = CDec(decCtoMap)
                    dr1("aCmo") = CDec(decCtoMao)
                    dr1("aCeq") = CDec(decCtoEqu)
                    dr1("aCdi") = CDec(decCtoDir)
                    dr1("aCmi") = CDec(decManInt)
                    dr1("aCuh") = CDec(decUsoHer)
                    dr1("aCin") = CDec(decCtoInd)
                    dr1("aCun") = CDec(decCtoUni)
                    ' Cost as a percent of the sale price, e.g. cost 30 and price 120 give 25. A
                    ' stored price of 0 makes this throw; the empty catch below then leaves the
                    ' remaining columns of the row unwritten.
                    dr1("aPoc") = CDec((decCtoUni / decPreVta) * 100)
                    ' Sale price with tax added, e.g. 120 with modDecIva 16 gives 120 × 1.16 =
                    ' 139.2.
                    dr1("aVei") = CDec(decPreVta * (1 + (modDecIva / 100)))
                    strNomImg = dr1("aImg").ToString
                    ' A zero target percentage writes 0 instead of dividing by zero.
                    If decPorCto1 = 0 Then
                        dr1("aVi1") = 0
                    Else
                        ' Price that makes the unit cost equal decPorCto1 percent, plus tax, e.g.
                        ' cost 30 at 25% gives 120, then × 1.16 = 139.2.
                        dr1("aVi1") = CDec(((decCtoUni * 100) / decPorCto1) * (1 + (modDecIva / 100)))
                    End If
                    If decPorCto2 = 0 Then
                        dr1("aVi2") = 0
                    Else
                        dr1("aVi2") = CDec(((decCtoUni * 100) / decPorCto2) * (1 + (modDecIva / 100)))
                    End If
                Catch excIena As Exception
                End Try
            Catch excBuk As Exception
                MessageBox.Show(excBuk.Message.ToString)
            End Try
        Next
        cnnBDOpeCdx.Close()
        cnnBDOpeCdx.Dispose()
    End Sub

    Private Sub Calcular_CostoUnitarioReceta()
        Try
            ' The recipe key comes from strClaveRec, which the caller sets before each call.
            strCdxCtoUni = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr(strClaveRec)
            dapCdxCtoUni.SelectCommand = New SqlCommand(strCdxCtoUni, cnnBDOpeCdx)
            dasCdxCtoUni = New DataSet
            dapCdxCtoUni.Fill(dasCdxCtoUni, "tblCdx")
            datCdxCtoUni = dasCdxCtoUni.Tables("tblCdx")
            If Not dasCdxCtoUni Is Nothing Then
                davCdxCtoUni = New DataView
                davCdxCtoUni = dasCdxCtoUni.Tables("tblCdx").DefaultView
                decCtoRec = CDec(0)
                ' decCtoRec is reset above but is not used by the accumulation below.
                For Me.intJ = 0 To davCdxCtoUni.Count - 1
                    Try
                        dr2 = dasCdxCtoUni.Tables("tblCdx").Rows(intJ)
                        Try
                            decPde = CDec(dr2("aPde"))
                        Catch excQm2 As Exception
                            decPde = CDec(0)
                        End Try
                        ' Keys starting with "4" are priced from their own basic cost divided by
                        ' the factor from Leer_decFr; any other key uses the aPan column directly.
                        If Mid(CStr(dr2("aIns")), 1, 1) = "4" Then
                            strClaveBas = dr2("aIns")
                            ' claCtoBas takes the key through ClaveBasico and returns its cost in
                            ' CostoBasico after Calcular_CostoBasico.
                            claCtoBas.ClaveBasico = strClaveBas
                            claCtoBas.Calcular_CostoBasico()
                            decCtoBas = claCtoBas.CostoBasico
                            ' Leer_decFr reads strClaveBas, so it must run after the key is set
                            ' above; it opens its own connection, separate from cnnBDOpeCdx.
                            Leer_decFr()
                            ' Quantity plus waste percent times the per-unit basic cost, e.g. aVol
                            ' 2, aPde 10, cost 50, factor 5: 2 × 1.1 × 10 = 22.
                            decCto = CDec(dr2("aVol") * (1 + (decPde / 100)) * (decCtoBas / decFr))
                            ' This branch only holds keys starting with "4", so it always adds to
                            ' decCtoMap.
                            Select Case Val(Mid(CStr(dr2("aIns")), 1, 1))
                                Case 1, 4
                                    decCtoMap = decCtoMap + decCto
                                Case 2
                                    decCtoMao = decCtoMao + decCto
                                Case 3
                                    decCtoEqu = decCtoEqu + decCto
                            End Select
                        Else
                            Try
                                ' Unlike the basic branch, a failure here is swallowed silently
                                ' and the line adds nothing. In both branches, first digits other
                                ' than 1 through 4 contribute nothing.
                                decCto = CDec(dr2("aVol") * (1 + (decPde / 100)) * (dr2("aPan")))
                                Select Case Val(Mid(CStr(dr2("aIns")), 1, 1))
                                    Case 1, 4
                                        decCtoMap = decCtoMap + decCto
                                    Case 2
                                        decCtoMao = decCtoMao + decCto
                                    Case 3
                                        decCtoEqu = decCtoEqu + decCto
                                End Select
                            Catch excQs As Exception
                            End Try
                        End If
                    Catch excBkk As Exception
                        MessageBox.Show(excBkk.Message.ToString)
                    End Try
                Next
                ' decCtoDir is the sum of the three base totals. The overheads are percentages:
                ' decPmi from the recipe row, and modDecUsoHer and modDecInd from module settings.
                ' Example: base totals 100, 40 and 10 with decPmi 5, modDecUsoHer 2 and modDecInd
                ' 10 give 2 + 0.8 + 10 on top of 150, so the unit cost is 162.8.
                decCtoDir = decCtoMap + decCtoMao + decCtoEqu
                decManInt = decCtoMao * (decPmi / 100)
                decUsoHer = decCtoMao * (modDecUsoHer / 100)
                decCtoInd = decCtoMap * (modDecInd / 100)
                decCtoUni = decCtoMap + decCtoMao + decCtoEqu + decManInt + decUsoHer + decCtoInd
            End If
        Catch excBak As Exception
            MessageBox.Show(excBak.Message.ToString)
        Finally
            dapCdxCtoUni.Dispose()
            dasCdxCtoUni.Dispose()
        End Try
    End Sub

    Private Sub Leer_decFr()
        ' The factor defaults to 1 when no row is found, the read fails or the column is not a
        ' decimal, so callers dividing by decFr get the undivided cost.
        decFr = CDec(1)
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            darBas = cmdBas.ExecuteReader()
            If darBas.HasRows Then
                If darBas.Read() Then
                    Try
                        ' The factor is taken by ordinal position, the tenth column of the OpeBas
                        ' row.
                        decFr = darBas.GetDecimal(9)
                    Catch excHcc As Exception
                        decFr = CDec(1)
                    End Try
                End If
            End If
        Catch excHge As Exception
            MessageBox.Show(excHge.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If darBas IsNot Nothing Then darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Inactivar_campos()
        grdIns.Enabled = False
        ' Toolbar buttons are addressed by index, so reordering the toolbar changes which ones get
        ' disabled.
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_strClaveRec()
        ' Reads the grid's current row through davRec, so the grid must show that view;
        ' modClaveRec passes the key on beyond this form.
        strClaveRec = davRec.Item(grdIns.CurrentRowIndex).Item("aCve").ToString.Trim
        strNomRec = davRec.Item(grdIns.CurrentRowIndex).Item("aDes").ToString.Trim
        strNomJpgRec = davRec.Item(grdIns.CurrentRowIndex).Item("aImg").ToString.Trim
        modClaveRec = strClaveRec
        grdCdx.CaptionBackColor = Color.Orange
        grdCdx.CaptionText = "RECETA   -   " & strNomRec
    End Sub

    Private Sub Asigna_strClaveBas()
        strClaveBas = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
        strNomBas = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes").ToString.Trim
        strNomJpgBas = davCdx.Item(grdCdx.CurrentRowIndex).Item("aImg").ToString.Trim
        ' decFr is loaded first so the basic caption can show it.
        Leer_decFr()
        bolInsPrd = False
        If Mid(strClaveBas, 1, 1) = "4" Then
            grdCdxBas.CaptionBackColor = Color.Green
            grdCdxBas.CaptionText = "BASICO   -   " & strNomBas & "   -   Fr: " & decFr.ToString
        Else
            ' The produced-ingredient lookup runs only when the 75th character of modVecCom is
            ' "1"; otherwise the caption falls back to "BASICO" and the image name is cleared.
            If Mid(modVecCom, 75, 1) = "1" Then
                Leer_InsProd()
                If bolInsPrd = True Then
                    Try
                        ' dr1 is a shared field, so this overwrites whatever row a batch loop last
                        ' left there. Only the first row's aCan is shown, e.g. 2.5 displays as
                        ' "2.50".
                        dr1 = dasInsPrd.Tables("tblInsPrd").Rows(0)
                        decCan = CDec(dr1("aCan"))
                    Catch excIac As Exception
                        decCan = CDec(0)
                    End Try
                    grdCdxBas.CaptionBackColor = Color.YellowGreen
                    grdCdxBas.CaptionText = "INSUMO PRODUCIDO   -   " & strNomBas & "   -   Fr: " & Format(decCan, "##0.00")
                Else
                    grdCdxBas.CaptionBackColor = Color.Green
                    grdCdxBas.CaptionText = "BASICO"
                    strNomJpgBas = ""
                End If
            Else
                grdCdxBas.CaptionBackColor = Color.Green
                grdCdxBas.CaptionText = "BASICO"
                strNomJpgBas = ""
            End If
        End If
        modClaveBas = strClaveBas
    End Sub

    Private Sub Leer_InsProd()
        Try
            ' bolInsPrd becomes True only when at least one group row joins to stock and
            ' ingredient rows for strClaveBas; on error it stays False.
            bolInsPrd = False
            cnnBDOpeInsPrd.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsPrd.Open()
            ' aExt is computed in SQL as stock weight times the ingredient's price column.
            strInsPrd = "SELECT OpeGpo.OpeGpo_Clave AS aCve, OpeGpo.OpeGpo_Desc AS aDgr," _
                      & " OpeGpo.OpeGpo_Ins AS aIpr, OpeGpo.OpeGpo_Can AS aCan," _
                      & " OpeStk.OpeStk_Ins AS aIns, OpeIns.OpeIns_Des AS aDes," _
                      & " OpeStk.OpeStk_Max AS aMax, OpeStk.OpeStk_Pes AS aVol," _
                      & " OpeStk.OpeStk_Pes * OpeIns.OpeIns_Pco AS aExt, OpeIns.OpeIns_Uco AS aUni," _
                      & " OpeIns.OpeIns_Pco AS aPan" _
                      & " FROM    OpeGpo INNER JOIN OpeStk" _
                      & " ON OpeGpo.OpeGpo_Clave = OpeStk.OpeStk_Gpo" _
                      & " INNER JOIN OpeIns" _
                      & " ON OpeStk.OpeStk_Ins = OpeIns.OpeIns_Cve" _
                      & " WHERE    OpeGpo.OpeGpo_Ins = " & PreparaStr(strClaveBas)
            dapInsPrd.SelectCommand = New SqlCommand(strInsPrd, cnnBDOpeInsPrd)
            dasInsPrd = New DataSet
            dapInsPrd.Fill(dasInsPrd, "tblInsPrd")
            datInsPrd = dasInsPrd.Tables("tblInsPrd")

            If Not dasInsPrd Is Nothing Then
                davInsPrd = New DataView
                davInsPrd = dasInsPrd.Tables("tblInsPrd").DefaultView
                If davInsPrd.Count > 0 Then bolInsPrd = True
            End If
        Catch excIdq As Exception
            MessageBox.Show("Error al exhibir grid: " & CStr(Err.Number) & " " & Err.Description, "Error", _
                       MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsPrd.Dispose()
            dasInsPrd.Dispose()
            cnnBDOpeInsPrd.Close()
            cnnBDOpeInsPrd.Dispose()
        End Try
    End Sub

    Private Sub Tool_tips()
        ' Chr(13) breaks the tooltip into two lines.
        ToolTip1.SetToolTip(grdIns, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")
    End Sub

    'Insumos
    Private Sub Leer_Ins()
        ' The key is the two text boxes joined with no separator, e.g. "2" and "015" give "2015".
        strClaveIns = txtTip.Text & txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read() Then
                    Try
                        strNomIns = darIns.GetString(1).Trim()
                    Catch excIgo As Exception
                        strNomIns = ""
                    End Try
                    ' The existence flag is set once a row is read, even if the name column could
                    ' not be read as a string.
                    bolExisteIns = True
                End If
            End If
        Catch excIgx As Exception
            MessageBox.Show(excIgx.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_Receta()
        ' For each recipe, the lines are loaded into dasInsRec by Carga_Receta, then bolExisteIns,
        ' read after Busca_InsumoEnReceta, sets aFil to "1" or "0".
        For Me.intI = 0 To dasRec.Tables("grdIns").Rows.Count - 1
            Try
                dr1 = dasRec.Tables("grdIns").Rows(intI)
                strClaveRec = dr1("aCve")
                Carga_Receta()
                Busca_InsumoEnReceta()
                If bolExisteIns = True Then
                    Try
                        dr1("aFil") = "1"
                    Catch excKwq As Exception
                    End Try
                Else
                    Try
                        dr1("aFil") = "0"
                    Catch excHww As Exception
                    End Try
                End If
            Catch excHbs As Exception
                MessageBox.Show(excHbs.Message.ToString)
            End Try
        Next
        If grdIns.CurrentRowIndex <> -1 Then
            grdIns.Select(0)
            grdIns.Select(0)
        End If
    End Sub

    Private Sub Carga_Receta()
        Try
            cnnBDOpeInsRec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsRec.Open()
            ' The results are left in dasInsRec and davInsRec for later methods such as
            ' Calcular_CostoBasicos and Busca_InsumoEnReceta.
            strInsRec = "SELECT * FROM vwRecRec WHERE aRec = " & PreparaStr(strClaveRec)
            dapInsRec.SelectCommand = New SqlCommand(strInsRec, cnnBDOpeInsRec)
            dasInsRec = New DataSet
            dapInsRec.Fill(dasInsRec, "tblInsRec")
            datInsRec = dasInsRec.Tables("tblInsRec")
            If Not dasInsRec Is Nothing Then
                davInsRec = New DataView
                davInsRec = dasInsRec.Tables("tblInsRec").DefaultView
            End If
        Catch excKsw As Exception
            MessageBox.Show("Error al exhibir grid: " & CStr(Err.Number) & " " & Err.Description, "Error", _
                       MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsRec.Dispose()
            dasInsRec.Dispose()
            cnnBDOpeInsRec.Close()
            cnnBDOpeInsRec.Dispose()
        End Try
    End Sub

    Private Sub Calcular_CostoBasicos()
        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx.Open()
        ' Walks the lines loaded by Carga_Receta. dr4 must be set before Leer_Basico, which writes
        ' the description and unit straight into dr4.
        For Me.intII = 0 To davInsRec.Count - 1
            Try
                dr4 = dasInsRec.Tables("tblInsRec").Rows(intII)
                Try
                    If Mid(CStr(dr4("aIns")), 1, 1) = "4" Then
                        strClaveBas = dr4("aIns")
                        Leer_Basico()
                        Calcular_CostoUnitarioBasico()
                        ' Per-unit price of the basic, e.g. cost 80 with factor 4 gives 20. A
                        ' factor of 0 throws here, and the inner catch leaves aPan unchanged.
                        dr4("aPan") = CDec(decCtoBas / decFr)
                    End If
                Catch excIbs As Exception
                End Try
            Catch excDgf As Exception
                MessageBox.Show(excDgf.Message.ToString)
            End Try
        Next
        cnnBDOpeCdx.Close()
        cnnBDOpeCdx.Dispose()
    End Sub

    Private Sub Calcular_CostoBasicos2()
        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx.Open()
        ' Same pricing as Calcular_CostoBasicos, but over the dasCdx composition rows through the
        ' shared dr1, using Leer_Bas2 and Calcular_CostoUnitarioBasico2.
        For Me.intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                Try
                    If Mid(CStr(dr1("aIns")), 1, 1) = "4" Then
                        strClaveBas = dr1("aIns")
                        Leer_Bas2()
                        Calcular_CostoUnitarioBasico2()
                        dr1("aPan") = CDec(decCtoBas / decFr)
                    End If
                Catch excIbs As Exception
                End Try
            Catch excDgf As Exception
                MessageBox.Show(excDgf.Message.ToString)
            End Try
        Next
        cnnBDOpeCdx.Close()
        cnnBDOpeCdx.Dispose()
    End Sub

    Private Sub Calcular_ExtensionGrid()
        intReg = CInt(davCdx.Count.ToString)
        Dim strCta As String
        strCta = intReg.ToString
        grdCdx.CurrentRowIndex = 0
        ' Steps the grid's current row through each record, leaving strClaveIns with the aIns of
        ' the last row read.
        For Me.intI = 1 To intReg
            strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns")
            grdCdx.CurrentRowIndex = intI
        Next

        For Me.intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                Try
                    Try
                        decPde = CDec(dr1("aPde"))
                    Catch excQm2 As Exception
                        decPde = CDec(0)
                    End Try
                    ' Extension equals quantity plus waste percent times unit price, e.g. 3 × 1.05
                    ' × 12 = 37.8; a missing aPde counts as 0.
                    dr1("aExt") = dr1("aVol") * (1 + (decPde / 100)) * dr1("aPan")
                Catch excHag As Exception
                End Try
            Catch excKge As Exception
                MessageBox.Show(excKge.Message.ToString)
            End Try
        Next
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(0)
            grdCdx.Select(0)
        End If
    End Sub

    Private Sub Leer_Basico()
        Try
            ' Like Leer_decFr, but it also copies the description and unit into dr4 and sets
            ' BolExisteBas when a row is found. Columns that fail to read leave dr4 unchanged.
            BolExisteBas = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            darBas = cmdBas.ExecuteReader()
            If darBas.HasRows Then
                If darBas.Read() Then
                    Try
                        dr4("aDes") = darBas.GetString(1).Trim()
                    Catch excMpd As Exception
                    End Try
                    Try
                        dr4("aUni") = darBas.GetString(2).Trim()
                    Catch excMeq As Exception
                    End Try
                    Try
                        decFr = darBas.GetDecimal(9)
                    Catch excHcc As Exception
                        decFr = CDec(1)
                    End Try
                    BolExisteBas = True
                End If
            End If
        Catch excMtx As Exception
            MessageBox.Show(excMtx.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If darBas IsNot Nothing Then darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

End Class
