' Loads recipe and basic-preparation data from SQL Server into form-level DataSets, DataViews and
' grids, and computes costs from them. Most methods share fields instead of taking parameters.
' Keys go in through strClaveBas, strClaveIns, strClaveRec or modClaveRec. Results come back
' through bolExisteIns, BolExisteBas, decCtoBas, decFr and the current row dr1. An item whose key
' starts with "4" is treated as a basic: it is looked up in OpeBas and priced as the sum of aVol
' times aPan over its own component rows. Most query methods open their own connection and close
' and dispose it in Finally, so callers only need to set the key fields first.
Option Strict Off
Option Explicit On 
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.IO
Imports System

Partial Public Class frmAud_Recetario
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "


#End Region

#Region " Métodos "

    ''' <summary>
    ''' Fills the main grid grdCdx with the vwCdx rows whose aCve equals modClaveRec. A failed query
    ''' shows the error number and text, and the grid keeps its previous source.
    ''' </summary>
    Private Sub Exhibe_cdx()
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwCdx WHERE aCve = @Cve"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", modClaveRec)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
        ' The first row is selected only when the grid reports a current row, that is, a
        ' CurrentRowIndex other than -1.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(0)
            grdCdx.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Computes the unit cost of basic strClaveBas into decCtoBas as the sum of aVol * aPan over
    ''' its vwCdx rows. For example, rows (2, 3.5) and (0.5, 10) give 7 + 5 = 12. Unlike Exhibe_cdx,
    ''' this method does not open a connection; the query runs on cnnBDOpeCdx as it stands.
    ''' </summary>
    Private Sub Calcular_CostoUnitarioBasico()
        Try
            strCdxBas = "SELECT * FROM vwCdx WHERE aCve = @Cve"
            dapCdxBas.SelectCommand = New SqlCommand(strCdxBas, cnnBDOpeCdx)
            dapCdxBas.SelectCommand.Parameters.AddWithValue("@Cve", strClaveBas)
            dasCdxBas = New DataSet()
            dapCdxBas.Fill(dasCdxBas, "tblCdxBas")
            datCdxBas = dasCdxBas.Tables("tblCdxBas")
            If dasCdxBas IsNot Nothing Then
                davCdxBas = New DataView
                davCdxBas = dasCdxBas.Tables("tblCdxBas").DefaultView
                ' Reset before summing so a previous basic's cost never carries over; with no rows
                ' the cost stays 0.
                decCtoBas = 0
                For intJJ = 0 To davCdxBas.Count - 1
                    Try
                        dr5 = dasCdxBas.Tables("tblCdxBas").Rows(intJJ)
                        ' A row whose aVol or aPan cannot be multiplied, such as a DBNull value,
                        ' is skipped silently and adds nothing.
                        Try
                            decCtoBas = decCtoBas + (dr5("aVol") * dr5("aPan"))
                        Catch err As Exception
                        End Try
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxBas.Dispose()
            dasCdxBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same calculation as Calcular_CostoUnitarioBasico, but it loops with the shared intJ and dr2.
    ''' Busca_InsumoEnReceta also uses those fields for its own loop, so calling this method inside
    ''' that loop would overwrite its position.
    ''' </summary>
    Private Sub Calcular_CostoUnitarioBasico2()
        Try
            strCdxBas = "SELECT * FROM vwCdx WHERE aCve = @Cve"
            dapCdxBas.SelectCommand = New SqlCommand(strCdxBas, cnnBDOpeCdx)
            dapCdxBas.SelectCommand.Parameters.AddWithValue("@Cve", strClaveBas)
            dasCdxBas = New DataSet()
            dapCdxBas.Fill(dasCdxBas, "tblCdxBas")
            datCdxBas = dasCdxBas.Tables("tblCdxBas")
            If dasCdxBas IsNot Nothing Then
                davCdxBas = New DataView
                davCdxBas = dasCdxBas.Tables("tblCdxBas").DefaultView
                decCtoBas = 0
                For intJ = 0 To davCdxBas.Count - 1
                    Try
                        dr2 = dasCdxBas.Tables("tblCdxBas").Rows(intJ)
                        Try
                            decCtoBas = decCtoBas + (dr2("aVol") * dr2("aPan"))
                        Catch err As Exception
                        End Try
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxBas.Dispose()
            dasCdxBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExisteIns when insumo strClaveIns appears among the recipe rows of davInsRec, either
    ''' directly or one level down inside a basic. A direct match stops the scan. A match inside a
    ''' basic sets the flag, but the scan continues over the remaining rows. Basics nested inside
    ''' basics are not opened, and rows that throw are skipped.
    ''' </summary>
    Private Sub Busca_InsumoEnReceta()

        bolExisteIns = False
        ' Row i of the view is read from the same position in the underlying table, which only
        ' lines up while davInsRec is neither sorted nor filtered.
        For intJ = 0 To davInsRec.Count - 1
            Try
                dr2 = dasInsRec.Tables("tblInsRec").Rows(intJ)
                strCveIns = dr2("aIns")
                If strCveIns = strClaveIns Then
                    bolExisteIns = True
                    Exit For
                ElseIf Mid(strCveIns, 1, 1) = "4" Then
                    ' Carga_Basico and Busca_InsumoEnBasico use intK and dr3, so this loop's intJ
                    ' and dr2 survive the nested search.
                    strClaveBas = strCveIns
                    Carga_Basico()
                    Busca_InsumoEnBasico()
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Loads the component rows of basic strClaveBas from vwBasRec into davInsBas, which
    ''' Busca_InsumoEnBasico then scans.
    ''' </summary>
    Private Sub Carga_Basico()
        Try
            cnnBDOpeInsBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsBas.Open()

            strInsBas = "SELECT * FROM vwBasRec WHERE aBas = @Bas"
            dapInsBas.SelectCommand = New SqlCommand(strInsBas, cnnBDOpeInsBas)
            dapInsBas.SelectCommand.Parameters.AddWithValue("@Bas", strClaveBas)
            dasInsBas = New DataSet()
            dapInsBas.Fill(dasInsBas, "tblInsBas")
            datInsBas = dasInsBas.Tables("tblInsBas")
            If dasInsBas IsNot Nothing Then
                davInsBas = New DataView
                davInsBas = dasInsBas.Tables("tblInsBas").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsBas.Dispose()
            dasInsBas.Dispose()
            cnnBDOpeInsBas.Close()
            cnnBDOpeInsBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Scans davInsBas for strClaveIns and sets bolExisteIns on a match. It never clears the flag,
    ''' so the caller must reset it before starting the search.
    ''' </summary>
    Private Sub Busca_InsumoEnBasico()

        For intK = 0 To davInsBas.Count - 1
            Try
                dr3 = dasInsBas.Tables("tblInsBas").Rows(intK)
                strCveInsBas = dr3("aIns")
                If strCveInsBas = strClaveIns Then
                    bolExisteIns = True
                    Exit For
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Looks up in OpeBas the basic whose key is txtTip followed by txtIns; for example, "4" and
    ''' "012" give "4012". On a hit it sets bolExisteIns, here meaning the basic exists. It also
    ''' stores the trimmed second column in strNomIns, or an empty string when that column is not a
    ''' readable string.
    ''' </summary>
    Private Sub Leer_Bas()

        strClaveBas = txtTip.Text & txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = @Cve"
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            cmdBas.Parameters.AddWithValue("@Cve", strClaveBas)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand.Parameters.AddWithValue("@Cve", strClaveBas)
            ' Only the first matching row is read, and the data comes from the command object, not
            ' the adapter.
            darBas = cmdBas.ExecuteReader()
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        strNomIns = darBas.GetString(1).Trim
                    Catch ex As Exception
                        strNomIns = ""
                    End Try

                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If darBas IsNot Nothing Then darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads basic strClaveBas from OpeBas into the current row dr1, so dr1 must already point at
    ''' the target row. Description, unit and image name go to aDes, aUni and aImg, and the decimal
    ''' in column 9 goes to decFr. BolExisteBas becomes true only when a row is found.
    ''' </summary>
    Private Sub Leer_Bas2()

        Try
            BolExisteBas = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = @Cve"
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            cmdBas.Parameters.AddWithValue("@Cve", strClaveBas)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand.Parameters.AddWithValue("@Cve", strClaveBas)
            darBas = cmdBas.ExecuteReader()
            If darBas.HasRows Then
                If darBas.Read Then
                    ' Each column has its own Try, so a null or mistyped column leaves only that
                    ' field unchanged and does not stop the others.
                    Try
                        dr1("aDes") = darBas.GetString(1).Trim

                    Catch ex As Exception
                    End Try

                    Try
                        dr1("aUni") = darBas.GetString(2).Trim
                    Catch ex As Exception
                    End Try

                    Try
                        ' The fallback of 1 means a later division of a cost by decFr returns the
                        ' cost unchanged when the column is null.
                        decFr = darBas.GetDecimal(9)
                    Catch ex As Exception
                        decFr = 1
                    End Try

                    Try
                        dr1("aImg") = darBas.GetString(5).Trim
                    Catch ex As Exception
                    End Try

                    BolExisteBas = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If darBas IsNot Nothing Then darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Walks grdCdxBas row by row, leaving strClaveIns at the aIns of the last row. It then writes
    ''' aExt = aVol * aPan on every row of tblCdxBasico, the table that Exhibe_cdxBas and
    ''' Exhibe_Insumos create. For example, aVol 2.5 and aPan 40 give aExt 100.
    ''' </summary>
    Private Sub Calcular_ExtensionGrid2()

        ' Under Option Strict Off, Count is turned into a string and then back into an integer.
        intReg = davCdxBas.Count.ToString
        grdCdxBas.CurrentRowIndex = 0
        For intI = 1 To intReg

            ' Iteration i reads the row at CurrentRowIndex i-1 and then advances the current row
            ' to i.
            strClaveIns = davCdxBas.Item(grdCdxBas.CurrentRowIndex)("aIns")
            grdCdxBas.CurrentRowIndex = intI
        Next
        For intI = 0 To davCdxBas.Count - 1
            Try
                dr3 = dasCdxBas.Tables("tblCdxBasico").Rows(intI)
                Try
                    dr3("aExt") = dr3("aVol") * dr3("aPan")
                Catch err As Exception
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
        If grdCdxBas.CurrentRowIndex <> -1 Then
            grdCdxBas.Select(0)
            grdCdxBas.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Loads the vwRecRec rows of recipe strClaveRec into davCdxRec, the row set that
    ''' Calcular_CostoDeBasicos walks.
    ''' </summary>
    Private Sub Leer_CdxRec()
        Try
            cnnBDOpeCdxRec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxRec.Open()
            strCdxRec = "SELECT * FROM vwRecRec WHERE aRec = @Rec"
            dapCdxRec.SelectCommand = New SqlCommand(strCdxRec, cnnBDOpeCdxRec)
            dapCdxRec.SelectCommand.Parameters.AddWithValue("@Rec", strClaveRec)
            dasCdxRec = New DataSet()
            dapCdxRec.Fill(dasCdxRec, "tblCdxRec")
            datCdxRec = dasCdxRec.Tables("tblCdxRec")
            If dasCdxRec IsNot Nothing Then
                davCdxRec = New DataView
                davCdxRec = dasCdxRec.Tables("tblCdxRec").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxRec.Dispose()
            dasCdxRec.Dispose()
            cnnBDOpeCdxRec.Close()
            cnnBDOpeCdxRec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Prices basics and attaches pictures for every row of davCdxRec. A row whose aIns starts with
    ''' "4" is read from OpeBas through Lee_Basico. When the basic is found, its aPan becomes the
    ''' basic's total cost divided by decFr; for example, 120 / 4 = 30. Every row, basic or not,
    ''' then gets aJpg from its aImg name.
    ''' </summary>
    Private Sub Calcular_CostoDeBasicos()
        cnnBDOpeRec.ConnectionString = modstrcnnBDOpe
        cnnBDOpeRec.Open()
        For intI = 0 To davCdxRec.Count - 1
            ' An exception ends the work on that row only, so a row that fails while being priced
            ' also skips its image.
            Try
                ' dr1 is the shared current row that Lee_Basico and Cargar_Imagen write into.
                dr1 = dasCdxRec.Tables("tblCdxRec").Rows(intI)
                If Mid(CStr(dr1("aIns")), 1, 1) = "4" Then
                    strClaveBas = CStr(dr1("aIns"))
                    Lee_Basico()
                    If BolExisteBas Then
                        ' Depends on decCtoBas holding the basic's total cost once this call
                        ' returns.
                        Calcula_CostoUnitarioBasico()
                        dr1("aPan") = decCtoBas / decFr
                    End If
                End If
                strNomImg = dr1("aImg").ToString
                Cargar_Imagen()
            Catch ex As Exception
            End Try
        Next
        cnnBDOpeRec.Close()
        cnnBDOpeRec.Dispose()
    End Sub

    ''' <summary>
    ''' Single-row form of Calcular_CostoDeBasicos for the row already in dr1. It does not check the
    ''' "4" prefix. A key not found in OpeBas leaves BolExisteBas false and aPan unchanged, and the
    ''' image is still loaded.
    ''' </summary>
    Private Sub Calcular_CostoDeBasico()
        cnnBDOpeRec.ConnectionString = modstrcnnBDOpe
        cnnBDOpeRec.Open()
        Try
            strClaveBas = CStr(dr1("aIns"))
            Lee_Basico()
            If BolExisteBas Then
                Calcula_CostoUnitarioBasico()
                dr1("aPan") = decCtoBas / decFr
            End If
            strNomImg = dr1("aImg").ToString
            Cargar_Imagen()
        Catch ex As Exception
        End Try
        cnnBDOpeRec.Close()
        cnnBDOpeRec.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the picture named by strNomImg from the recipes bitmap folder into dr1("aJpg") as a
    ''' byte array. When that file does not exist, it loads the fixed default picture instead; this
    ''' includes an empty name, because File.Exists returns false for a folder. Any read error is
    ''' swallowed and leaves aJpg unchanged.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If File.Exists("C:\SierraDocs\BitMaps\Recetas\" & strNomImg) Then
                fs = New FileStream("C:\SierraDocs\BitMaps\Recetas\" & strNomImg, FileMode.Open, FileAccess.Read)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open, FileAccess.Read)
            End If
            br = New BinaryReader(fs)
            Dim bytImagen(CInt(fs.Length)) As Byte
            ' ReadBytes returns a new array of the file's length, which replaces the array sized
            ' just above.
            bytImagen = br.ReadBytes(Convert.ToInt32(fs.Length))
            dr1("aJpg") = bytImagen
        Catch ex As Exception
        Finally
            ' br and fs are form fields, so they are closed here to release the file before the
            ' next call opens another one.
            If br IsNot Nothing Then br.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same OpeBas lookup as Leer_Bas2, but through cnnBDOpeBas. It writes the description and unit
    ''' into aDin and aUin of dr1 and the factor into decFr, and sets no image column.
    ''' </summary>
    Private Sub Lee_Basico()
        Try
            BolExisteBas = False
            cnnBDOpeBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeBas.Open()

            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = @Cve"
            cmdBas = New SqlCommand(strBas, cnnBDOpeBas)
            cmdBas.Parameters.AddWithValue("@Cve", strClaveBas)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpeBas)
            dapBas.SelectCommand.Parameters.AddWithValue("@Cve", strClaveBas)
            darBas = cmdBas.ExecuteReader()
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        dr1("aDin") = darBas.GetString(1).Trim
                    Catch ex As Exception
                    End Try

                    Try
                        dr1("aUin") = darBas.GetString(2).Trim
                    Catch ex As Exception
                    End Try

                    Try
                        decFr = darBas.GetDecimal(9)
                    Catch ex As Exception
                        ' The default of 1 keeps aPan = decCtoBas / decFr equal to the plain cost
                        ' when no factor is stored.
                        decFr = 1
                    End Try

                    BolExisteBas = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If darBas IsNot Nothing Then darBas.Close()
            cnnBDOpeBas.Close()
            cnnBDOpeBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Binds grdCdxBas to the vwCdx rows of basic strClaveBas, using the table name tblCdxBasico
    ''' that Calcular_ExtensionGrid2 expects.
    ''' </summary>
    Private Sub Exhibe_cdxBas()
        Try
            cnnBDOpeCdxBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxBas.Open()
            strCdxBas = "SELECT * FROM vwCdx WHERE aCve = @Cve"
            dapCdxBas.SelectCommand = New SqlCommand(strCdxBas, cnnBDOpeCdxBas)
            dapCdxBas.SelectCommand.Parameters.AddWithValue("@Cve", strClaveBas)
            dasCdxBas = New DataSet()
            dapCdxBas.Fill(dasCdxBas, "tblCdxBasico")
            datCdxBas = dasCdxBas.Tables("tblCdxBasico")
            If dasCdxBas IsNot Nothing Then
                davCdxBas = New DataView
                davCdxBas = dasCdxBas.Tables("tblCdxBasico").DefaultView
                grdCdxBas.DataSource = davCdxBas
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxBas.Dispose()
            dasCdxBas.Dispose()
            cnnBDOpeCdxBas.Close()
            cnnBDOpeCdxBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Alternative source for grdCdxBas: the group and stock rows whose OpeGpo_Ins equals
    ''' strClaveBas, joined to OpeIns. Columns are aliased to the vwCdx names (aIns, aDes, aVol,
    ''' aPan, aExt, aUni) under the same table name, so the grid and Calcular_ExtensionGrid2 work
    ''' without changes. aExt arrives already computed as stock weight times cost.
    ''' </summary>
    Private Sub Exhibe_Insumos()
        Try
            cnnBDOpeCdxBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxBas.Open()
            strCdxBas = "SELECT OpeGpo.OpeGpo_Clave AS aCve, OpeGpo.OpeGpo_Desc AS aDgr, OpeGpo.OpeGpo_Ins AS aIpr, OpeGpo.OpeGpo_Can AS aCan, OpeStk.OpeStk_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeStk.OpeStk_Max AS aMax, OpeStk.OpeStk_Pes AS aVol, OpeStk.OpeStk_Pes * OpeIns.OpeIns_Pco AS aExt, OpeIns.OpeIns_Uco AS aUni, OpeIns.OpeIns_Pco AS aPan FROM    OpeGpo INNER JOIN OpeStk ON OpeGpo.OpeGpo_Clave = OpeStk.OpeStk_Gpo INNER JOIN OpeIns ON OpeStk.OpeStk_Ins = OpeIns.OpeIns_Cve WHERE    OpeGpo.OpeGpo_Ins = @Ins"
            dapCdxBas.SelectCommand = New SqlCommand(strCdxBas, cnnBDOpeCdxBas)
            dapCdxBas.SelectCommand.Parameters.AddWithValue("@Ins", strClaveBas)
            dasCdxBas = New DataSet()
            dapCdxBas.Fill(dasCdxBas, "tblCdxBasico")
            datCdxBas = dasCdxBas.Tables("tblCdxBasico")
            If dasCdxBas IsNot Nothing Then
                davCdxBas = New DataView
                davCdxBas = dasCdxBas.Tables("tblCdxBasico").DefaultView
                grdCdxBas.DataSource = davCdxBas
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxBas.Dispose()
            dasCdxBas.Dispose()
            cnnBDOpeCdxBas.Close()
            cnnBDOpeCdxBas.Dispose()
        End Try
    End Sub

#End Region

End Class
