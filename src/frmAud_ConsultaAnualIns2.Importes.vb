' Fills the monthly amount rows of an annual per-item report form, using in-memory movement tables
' and SQL Server queries. Two methods sum the aExt column of datMov by month for one item key
' (strClave) and the year typed in txtAlo: entry types go to dr4 columns Ene to Dic and exit types
' to a01 to a12. Each of them ends with a total computed elsewhere. Carga_Insumos and Cargar_Vista
' open a connection from modstrcnnBDOpe, fill a DataSet from a prepared SQL string and keep its
' DefaultView, while Leer_decCom builds a twelve-row month table in dasCdx3 and fills it with
' purchase sums per group. The methods pass data only through shared form fields (filter strings,
' strClave, dr4, decTotal, the datasets), so each field a method reads must be set before it runs.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Partial Public Class frmAud_ConsultaAnualIns2
    Inherits System.Windows.Forms.Form

#Region " Windows Forms Designer generated code "

#End Region

    ''' <summary>
    ''' Expects strClave to hold the item key, dr4 to be the target row and datMov to be loaded.
    ''' Each month reuses the item, year and type filters and only swaps strFilMes, so the twelve
    ''' sums differ only in aMes. For example, March filters on aIns, aAlo, any of the six entry
    ''' types and aMes = 3.
    ''' </summary>
    Private Sub Calcular_EntradasAnualImporte()
        'aTip:
        'Compras = C 
        'Transferencias por Entrada = E 
        'Nacimientos = N 
        'Reactivos = R 
        'Inventario Inicial = I 
        'Otras Entradas = G 

        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        ' The year is used exactly as typed in txtAlo, so it must match the way aAlo is stored in
        ' datMov.
        strFilAlo = "(aAlo = " & PreparaStr(txtAlo.Text) & ")"
        ' The outer parentheses make the following AND apply to the whole set of entry types.
        ' Without them, AND would bind only to the last OR term.
        strFilTip = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & PreparaStr("N") & " OR aTip = " & PreparaStr("R") & _
                    " OR aTip = " & PreparaStr("I") & " OR aTip = " & PreparaStr("G") & ")"

        'EL FILTRO GLOBAL ES IGUAL PARA TODOS EF EJERCICIO
        strFilMes = "(aMes = " & PreparaStr("1") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            ' DataTable.Compute returns DBNull, not zero, when no row matches the filter, so a
            ' month with no entries stores DBNull. The Catch only turns an expression or filter
            ' error into 0.
            dr4("Ene") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("Ene") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("2") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("Feb") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("Feb") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("3") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("Mar") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("Mar") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("4") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("Abr") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("Abr") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("5") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("May") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("May") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("6") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("Jun") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("Jun") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("7") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("Jul") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("Jul") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("8") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("Ago") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("Ago") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("9") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("Sep") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("Sep") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("10") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("Oct") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("Oct") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("11") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("Nov") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("Nov") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("12") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("Dic") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("Dic") = 0
        End Try


        'TOTAL
        Calcular_decTotal()
        ' decTotal is a shared field set by Calcular_decTotal, so it is copied here at once,
        ' before anything else can overwrite it.
        dr4("aTot") = decTotal


    End Sub

    ''' <summary>
    ''' Same pattern as the entry sums, but over the eight exit types and into columns a01 to a12,
    ''' with the total in aT2. strFilIns, strFilAlo and strFilTip are rebuilt here, so the result
    ''' does not depend on whether the entry sums ran first.
    ''' </summary>
    Private Sub Calcular_SalidasAnualImporte()
        'aTip:
        'Facturas por Consumo = F 
        'Transferencias por Salida = S 
        'Defunciones = D 
        'Tratos = T 
        'Ventas = V 
        'Mermas = M 
        'Sacrificios = K 
        'Otras Salidas = P 

        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        strFilAlo = "(aAlo = " & PreparaStr(txtAlo.Text) & ")"
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & _
                    " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"

        'El Filtro Global es igual para todos
        strFilMes = "(aMes = " & PreparaStr("1") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            ' As with entries, a month without exits gets DBNull from Compute rather than 0.
            dr4("a01") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a01") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("2") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("a02") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a02") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("3") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("a03") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a03") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("4") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("a04") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a04") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("5") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("a05") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a05") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("6") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("a06") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a06") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("7") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("a07") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a07") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("8") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("a08") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a08") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("9") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("a09") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a09") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("10") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("a10") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a10") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("11") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("a11") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a11") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("12") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4("a12") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc As Exception
            dr4("a12") = 0
        End Try

        'TOTAL
        Calcular_decTotal2()
        ' This decTotal comes from Calcular_decTotal2 and goes to aT2, keeping the exit total
        ' apart from the entry total in aTot.
        dr4("aT2") = decTotal

    End Sub

    ''' <summary>
    ''' Runs strCdx3, which the caller must set first, into table tabCdx3 and binds its DefaultView
    ''' to grdCdx3 through davCdx3. Errors are shown in a message box and not rethrown, so callers
    ''' carry on with whatever dasCdx3 and davCdx3 then hold.
    ''' </summary>
    Private Sub Carga_Insumos()
        Try

            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()

            dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tabCdx3")
            datCdx3 = dasCdx3.Tables("tabCdx3")

            If Not dasCdx3 Is Nothing Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tabCdx3").DefaultView

                'aIns:
                grdCdx3.DataSource = davCdx3

                ' Moves the grid to its first row only when it has a current row; -1 means there
                ' is none.
                If grdCdx3.CurrentRowIndex <> -1 Then
                    grdCdx3.CurrentRowIndex = 0

                End If

            Else
                'Vacio...
            End If


        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally releases the adapter, DataSet and connection whether or not the query
            ' succeeded. Leer_decCom still reads dasCdx3 and davCdx3 after this Dispose.
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same load pattern as Carga_Insumos, here for strCdx into tabCdx and davCdx, but without
    ''' binding a grid. The connection is opened before the Try, so a failure in Open reaches the
    ''' caller instead of the message box.
    ''' </summary>
    Private Sub Cargar_Vista()

        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        Try
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")


            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            Else
                'Vacio...
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try

        ' The connection is closed after the Try, because the Catch swallows query errors and
        ' execution always gets here once Open has succeeded.
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the monthly purchases table: one row per month, holding the purchase sums of groups
    ''' 001 to 007 and their subtotals, plus the running decCom total of aEqu plus aAcc over the
    ''' year. It overwrites the shared strClave with group keys, so strClave no longer holds an item
    ''' key afterwards.
    ''' </summary>
    Private Sub Leer_decCom()
        'el Comando SQL: OpeGpo
        strCdx3 = "SELECT OpeGpo_Clave AS aMes, " & _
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
                  "FROM OpeGpo" 'Para crear la tabla dasCdx3.

        ' Carga_Insumos also binds this table to grdCdx3, so the grid shows the month rows filled
        ' in here.
        Carga_Insumos()

        intMaxMes = 12
        decCom = 0

        ' Nothing is computed when OpeGpo returned no rows, because missing month rows are created
        ' by copying row 0. In that case decCom stays 0.
        If davCdx3.Count > 0 Then

            intMax = intMaxMes
            Parametros_ProgressBar()

            ' strMov2 selects only purchase movements (aTip C) for Leer_Mov2.
            strMov2 = "SELECT * FROM vwMov WHERE aTip = " & PreparaStr("C")
            Leer_Mov2()

            decSub = 0

            ' One PerformStep per month; intMax was set to 12 just before Parametros_ProgressBar.
            For intMes = 1 To intMaxMes

                PBar1.PerformStep()

                Try

                    ' Month n is written to row n - 1; a missing row is added as a copy of row 0,
                    ' whose values are then overwritten.
                    If dasCdx3.Tables("tabCdx3").Rows.Count < intMes Then
                        dr1 = dasCdx3.Tables("tabCdx3").NewRow()
                        dr1.ItemArray = dasCdx3.Tables("tabCdx3").Rows(0).ItemArray
                        dasCdx3.Tables("tabCdx3").Rows.Add(dr1)
                    End If
                    dr1 = dasCdx3.Tables("tabCdx3").Rows(intMes - 1)

                    'Mes
                    Select Case intMes
                        ' Replaces the OpeGpo key with a month abbreviation. Only rows 0 to 11 are
                        ' touched, so any rows past the twelfth keep the query's key, zeros and
                        ' '-' status.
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

                    'Estatus
                    dr1("aSta") = "1"

                    ' Unlike the per-item annual sums, this filter has no year or item condition,
                    ' so every matching purchase in datMov2 counts toward its month and group.
                    strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"
                    strFilTip = "(aTip = " & PreparaStr("C") & ")"
                    For intI = 1 To 7
                        'aGpo 01 al 07
                        strClave = StrDup(3 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim
                        strFilGpo = "(aGpo = " & PreparaStr(strClave) & ")"

                        'FILTRO GENERAL PARA TODOS 
                        strFiltro = strFilGpo & " AND " & strFilTip & " AND " & strFilMes

                        Try
                            ' CDec throws on the DBNull that Compute returns when a group has no
                            ' purchases that month, and the Catch turns that into 0.
                            decMes = CDec(datMov2.Compute("SUM(aExt)", strFiltro))
                        Catch exc As Exception
                            decMes = 0
                        End Try

                        ' Groups 1 to 7 map, in order, to aEqu, aAcc, aSft, aAse, aSop, aOtr and
                        ' aInt; aSub below sums all seven.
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

                    ' The row values are added under late binding as boxed Decimals. decCom
                    ' gathers only aEqu + aAcc across months: 100 and 50 in Ene plus 20 and 0 in
                    ' Feb give 170.
                    dr1("aEyA") = dr1("aEqu") + dr1("aAcc")
                    decTem = CDec(dr1("aEyA"))
                    decCom = decCom + decTem
                    dr1("aSyA") = dr1("aSft") + dr1("aAse")
                    decSub = CDec(dr1("aEqu") + dr1("aAcc") + dr1("aSft") + dr1("aAse") _
                                    + dr1("aSop") + dr1("aOtr") + dr1("aInt"))

                    dr1("aSub") = decSub

                Catch exc As Exception
                    ' An error in one month is shown and the loop goes on to the next month,
                    ' leaving that row as far as it got.
                    MessageBox.Show(exc.Message.ToString)
                End Try

            Next


        End If
    End Sub

End Class
