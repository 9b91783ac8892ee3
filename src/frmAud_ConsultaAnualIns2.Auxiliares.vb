' Fills a twelve-row monthly summary of type "F" movement amounts per group, loads the warehouse
' and group lists into grids and turns their checked rows into filter expressions, reads the
' operating parameter record into module settings, and derives the month name and last day of the
' month. The members share form and module fields rather than passing values. Leer_DecFac reads
' dasCdx3, davCdx3 and datMov2 after Carga_Insumos and Leer_Mov2 run. Cargar_strFilAlm and
' Cargar_strFilGpo walk the views that Cargar_Almacenes and Cargar_Grupos bind. Nombre_Mes and
' Calcular_UltDia depend on modMesOpe, which Leer_Parametros sets.
Imports System.Data.SqlClient

Partial Public Class frmAud_ConsultaAnualIns2
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Funcion para obtener la frecuencia de compra"
    ''' <summary>
    ''' Each month's row ends up holding the sum of aExt for each of groups 001 to 007 in its own
    ''' column, plus three derived totals. decFac accumulates the yearly total of the first two
    ''' groups across all months.
    ''' </summary>
    Private Sub Leer_DecFac()
        ' The query yields one row per OpeGpo key with every amount zeroed and status '-', so it
        ' serves as a blank template. aMes starts as the group key and is replaced with a month
        ' abbreviation below.
        strCdx3 = "SELECT OpeGpo_Clave AS aMes, 0.00 AS aEqu, 0.00 AS aAcc, 0.00 AS aSft, " & _
                  "0.00 AS aAse, 0.00 AS aSop, 0.00 AS aOtr, 0.00 AS aInt, 0.00 AS aEyA, " & _
                  "0.00 AS aSyA, 0.00 AS aSub, 0.00 AS aIva, 0.00 AS aTot, " & _
                  "0 AS aFac, 0 AS aRea, 0 AS aCan, '-' AS aSta FROM OpeGpo"
        Carga_Insumos()
        intMaxMes = 12
        ' decFac is reset here, so the yearly sum starts from zero on every call, even when the
        ' view is empty and nothing else runs.
        decFac = 0
        ' Row 0 is copied below, so at least one row is needed; this guard checks the view
        ' davCdx3, and when it is empty the table is left untouched.
        If davCdx3.Count > 0 Then
            ' The progress bar range is set to 12 because the loop calls PerformStep once per
            ' month.
            intMax = intMaxMes
            Parametros_ProgressBar()
            ' Only movements of type "F" are loaded into datMov2, and every monthly and group
            ' filter below is applied to that set.
            strMov2 = "SELECT * FROM vwMov " & _
                      "WHERE aTip = " & PreparaStr("F")
            Leer_Mov2()
            decSub = 0
            For intMes = 1 To intMaxMes
                PBar1.PerformStep()
                Try
                    ' Rows are addressed by month number 1 to 12 as row intMes - 1; a missing row
                    ' is added as a copy of row 0, whose values are then overwritten.
                    If dasCdx3.Tables("tabCdx3").Rows.Count < intMes Then
                        dr1 = dasCdx3.Tables("tabCdx3").NewRow()
                        dr1.ItemArray = dasCdx3.Tables("tabCdx3").Rows(0).ItemArray
                        dasCdx3.Tables("tabCdx3").Rows.Add(dr1)
                    End If
                    ' Month n is stored at index n - 1, so month 1 uses row 0, the same row that
                    ' serves as the template above.
                    dr1 = dasCdx3.Tables("tabCdx3").Rows(intMes - 1)
                    Select Case intMes
                        Case 1 : dr1("aMes") = "Ene"
                        Case 2 : dr1("aMes") = "Feb"
                        Case 3 : dr1("aMes") = "Mar"
                        Case 4 : dr1("aMes") = "Abr"
                        Case 5 : dr1("aMes") = "May"
                        Case 6 : dr1("aMes") = "Jun"
                        Case 7 : dr1("aMes") = "Jul"
                        Case 8 : dr1("aMes") = "Ago"
                        Case 9 : dr1("aMes") = "Sep"
                        Case 10 : dr1("aMes") = "Oct"
                        Case 11 : dr1("aMes") = "Nov"
                        Case 12 : dr1("aMes") = "Dic"
                    End Select
                    ' "1" replaces the template's '-' status to mark the row as filled.
                    dr1("aSta") = "1"
                    ' The month goes into the filter as unpadded text, so March becomes '3'. The
                    ' group key, by contrast, is zero-padded.
                    strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"
                    strFilTip = "(aTip = " & PreparaStr("F") & ")"
                    For intI = 1 To 7
                        ' This pads the group number to three digits. For intI = 7, Len("7") = 1,
                        ' so StrDup(2, "0") gives "00" and the key is "007".
                        strClave = StrDup(3 - Len(intI.ToString.Trim), "0") & _
                                        intI.ToString.Trim
                        ' This assignment overwrites the shared strFilGpo that Cargar_strFilGpo
                        ' builds. After Leer_DecFac runs, it holds the filter for group 007.
                        strFilGpo = "(aGpo = " & PreparaStr(strClave) & ")"
                        strFiltro = strFilGpo & " AND " & strFilTip & " AND " & strFilMes
                        Try
                            ' Any exception from Compute leaves this group's amount at 0 for the
                            ' month, and the remaining groups are still processed.
                            decMes = datMov2.Compute("SUM(aExt)", strFiltro)
                        Catch ex As Exception
                            decMes = 0
                        End Try
                        Select Case intI
                            Case 1 : dr1("aEqu") = decMes
                            Case 2 : dr1("aAcc") = decMes
                            Case 3 : dr1("aSft") = decMes
                            Case 4 : dr1("aAse") = decMes
                            Case 5 : dr1("aSop") = decMes
                            Case 6 : dr1("aOtr") = decMes
                            Case 7 : dr1("aInt") = decMes
                        End Select
                    Next
                    ' With aEqu = 100 and aAcc = 50, aEyA is 150, and 150 is added to decFac.
                    dr1("aEyA") = dr1("aEqu") + dr1("aAcc")
                    decTem = dr1("aEyA")
                    decFac += decTem
                    dr1("aSyA") = dr1("aSft") + dr1("aAse")
                    ' aSub is the sum of all seven group columns. aIva, aTot, aFac, aRea and aCan
                    ' are not written here and keep whatever the row already held.
                    decSub = dr1("aEqu") + dr1("aAcc") + dr1("aSft") + _
                             dr1("aAse") + dr1("aSop") + dr1("aOtr") + _
                             dr1("aInt")
                    dr1("aSub") = decSub
                Catch er As Exception
                    MessageBox.Show(er.Message.ToString)
                End Try
            Next
        End If
    End Sub

#End Region

#Region "Funciones auxiliares"
    ''' <summary>
    ''' The view stays bound to grdAlm for Cargar_strFilAlm. The Finally block closes and disposes
    ''' the connection whether or not loading succeeds.
    ''' </summary>
    Private Sub Cargar_Almacenes()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM vwAlm "
            dapAlm.SelectCommand = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
            dasAlm = New DataSet
            dapAlm.Fill(dasAlm, "tabAlm")
            datAlm = dasAlm.Tables("tabAlm")
            If Not dasAlm Is Nothing Then
                davAlm = New DataView
                davAlm = dasAlm.Tables("tabAlm").DefaultView
                grdAlm.DataSource = davAlm
                ' The first row is selected only when the grid reports a current row, so an empty
                ' result leaves the grid without a selection.
                If grdAlm.CurrentRowIndex <> -1 Then
                    grdAlm.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAlm.Dispose()
            dasAlm.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The method visits every view row by moving the grid's current row, so the grid ends on the
    ''' last row. Rows whose aScv is "1" are joined into one OR filter. With 001 and 003 checked,
    ''' mFilAlm becomes "ALMACENES: 001 003 ".
    ''' </summary>
    Private Sub Cargar_strFilAlm()
        strVecAlm = ""
        mFilAlm = ""
        strFilAlm = ""
        For intI = 0 To davAlm.Count - 1
            grdAlm.CurrentRowIndex = intI
            Try
                ' A missing column or a failed read gives an empty key instead of stopping the
                ' loop.
                strCve = davAlm(grdAlm.CurrentRowIndex).Item("aCve").ToString.Trim
            Catch ex As Exception
                strCve = ""
            End Try
            Try
                strScv = davAlm(grdAlm.CurrentRowIndex).Item("aScv").ToString.Trim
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
            End If
        Next
        ' When no row is checked, both strings stay empty, which leaves callers with no warehouse
        ' condition at all.
        If Len(strFilAlm) > 0 Then
            strFilAlm = strFilAlm & ")"
            mFilAlm = "ALMACENES: " & mFilAlm
        Else
            mFilAlm = ""
            strFilAlm = ""
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as Cargar_Almacenes, but for vwGpo, the tabGpo table and grdGpo.
    ''' </summary>
    Private Sub Cargar_Grupos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM vwGpo "
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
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
            MessageBox.Show(ex.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as Cargar_strFilAlm, but over groups, producing an aGpo OR filter and a
    ''' "GRUPOS: " label. strFilGpo is the same field that Leer_DecFac later overwrites.
    ''' </summary>
    Private Sub Cargar_strFilGpo()
        mFilGpo = ""
        strFilGpo = ""
        For intI = 0 To davGpo.Count - 1
            grdGpo.CurrentRowIndex = intI
            Try
                strCve = davGpo(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
            Catch ex As Exception
                strCve = ""
            End Try
            Try
                strScv = davGpo(grdGpo.CurrentRowIndex).Item("aScv").ToString.Trim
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
            End If
        Next
        If Len(strFilGpo) > 0 Then
            strFilGpo = strFilGpo & ")"
            mFilGpo = "GRUPOS: " & mFilGpo
        Else
            mFilGpo = ""
            strFilGpo = ""
        End If
    End Sub

    ''' <summary>
    ''' Columns are read by ordinal from parameter record "0001". Each one sits in its own Try, so a
    ''' null or mistyped column falls back to its default without skipping the rest.
    ''' bolExisteRegistro becomes True only when a row was read.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()
            If darOpe.HasRows Then
                If darOpe.Read() Then
                    ' Set values 
                    Try
                        modMesOpe = darOpe.GetString(7).Trim
                        ' The month is left-padded to two digits, so "3" becomes "03". A value
                        ' longer than two characters makes StrDup get a negative count and throw,
                        ' and the Catch then sets "01".
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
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
                    Catch
                        modAlmCom = "001"
                    End Try
                    Try
                        modAlmVta = darOpe.GetString(19)
                    Catch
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
                    ' Together with the default above, this means modTca is never 0 once a row has
                    ' been read.
                    If modTca = 0 Then
                        modTca = 1
                    End If
                    Try
                        ' Unlike the other columns, a failure here shows a message and leaves
                        ' modVecSup with its previous value.
                        modVecSup = darOpe.GetString(69).Trim
                    Catch er As Exception
                        MessageBox.Show(er.Message.ToString, "Status", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    Try
                        modPathUrl = darOpe.GetString(71).Trim
                    Catch
                        modPathUrl = ""
                    End Try
                    Try
                        ' Failed reads of these four decimal columns fall back to 16, 11, 0 and 0
                        ' respectively.
                        mIva0 = darOpe.GetDecimal(103)
                    Catch
                        mIva0 = 16
                    End Try
                    Try
                        mIva1 = darOpe.GetDecimal(104)
                    Catch
                        mIva1 = 11
                    End Try
                    Try
                        mIva2 = darOpe.GetDecimal(105)
                    Catch
                        mIva2 = 0
                    End Try
                    Try
                        mIva3 = darOpe.GetDecimal(106)
                    Catch
                        mIva3 = 0
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            ' The reader can be Nothing when opening the connection or the query fails before
            ' ExecuteReader, so it is closed only if it exists.
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Val turns the padded month into a number, so "03" gives 3 and "Marzo". A value outside 1 to
    ''' 12 leaves modNomMes unchanged.
    ''' </summary>
    Private Sub Nombre_Mes()
        Dim nMes As Double = Val(modMesOpe)
        If nMes = 1 Then
            modNomMes = "Enero"
        ElseIf nMes = 2 Then
            modNomMes = "Febrero"
        ElseIf nMes = 3 Then
            modNomMes = "Marzo"
        ElseIf nMes = 4 Then
            modNomMes = "Abril"
        ElseIf nMes = 5 Then
            modNomMes = "Mayo"
        ElseIf nMes = 6 Then
            modNomMes = "Junio"
        ElseIf nMes = 7 Then
            modNomMes = "Julio"
        ElseIf nMes = 8 Then
            modNomMes = "Agosto"
        ElseIf nMes = 9 Then
            modNomMes = "Septiembre"
        ElseIf nMes = 10 Then
            modNomMes = "Octubre"
        ElseIf nMes = 11 Then
            modNomMes = "Noviembre"
        ElseIf nMes = 12 Then
            modNomMes = "Diciembre"
        End If
    End Sub

    ''' <summary>
    ''' The result is the number of days in month modMesOpe of year modAno. A month outside 1 to 12
    ''' leaves modDia unchanged.
    ''' </summary>
    Private Sub Calcular_UltDia()
        Dim nMes As Double = Val(modMesOpe)
        Select Case nMes
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                ' February's length comes from the year minus 1900 modulo 4. For 2024, 124 Mod 4 =
                ' 0 gives 29 days. For 2023, 123 Mod 4 = 3 gives 28.
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    ' Es bisiesto
                    modDia = 29
                Else
                    ' No es bisiesto
                    modDia = 28
                End If
        End Select
    End Sub

#End Region
End Class
