' Builds a yearly, month-by-month summary of quantities from the movement table datMov into the
' row dr4, for one key (strClave) and the value typed in txtAlo. One method sums aCan for rows
' whose aTip is in a group of six codes into columns Ene through Dic and stores a total in aTot.
' The other does the same for a group of eight codes into columns a01 through a12 and aT2. Both
' build DataTable filter expressions in shared form fields and pass them to datMov.Compute, so
' those fields keep whatever the last call left in them. Totals travel through the form field
' decTotal, so dr4 must already be the target row and the monthly columns must be filled before a
' total routine runs.
Partial Public Class frmAud_ConsultaAnualIns2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the twelve monthly columns Ene through Dic of dr4, then stores the yearly total in
    ''' aTot. Each month block repeats one pattern in which only the month number and the target
    ''' column change. A change to the selection criteria therefore belongs in the three shared
    ''' filter pieces built at the top, not in the month blocks.
    ''' </summary>
    Private Sub Calcular_EntradasAnual()

        ' The key and the txtAlo text are read once per call and embedded through PreparaStr, so
        ' all twelve months are filtered on the same two conditions.
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        strFilAlo = "(aAlo = " & PreparaStr(txtAlo.Text) & ")"
        strFilTip = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & PreparaStr("N") & " OR aTip = " & PreparaStr("R") & " OR aTip = " & PreparaStr("I") & " OR aTip = " & PreparaStr("G") & ")"

        'Enero-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("1") & ")"
        ' The four parenthesized conditions are joined with AND, so a row is summed only if key,
        ' txtAlo value, type and month all match. For example, a row with month 1 and type S is
        ' left out here because S is not in this list.
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            ' DataTable.Compute returns DBNull when no row matches the filter, so a month with no
            ' movements stores DBNull in the column rather than zero.
            dr4.Item("Ene") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            ' Any exception from Compute or from the assignment, such as a filter that cannot be
            ' evaluated, sets this month to 0 so the remaining months are still calculated.
            dr4.Item("Ene") = 0
        End Try

        'Febrero-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("2") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("Feb") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("Feb") = 0
        End Try

        'Marzo-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("3") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("Mar") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("Mar") = 0
        End Try

        'Abril-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("4") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("Abr") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("Abr") = 0
        End Try

        'Mayo-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("5") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("May") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("May") = 0
        End Try

        'Junio-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("6") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("Jun") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("Jun") = 0
        End Try

        'Julio-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("7") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("Jul") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("Jul") = 0
        End Try

        'Agosto-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("8") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("Ago") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("Ago") = 0
        End Try

        'Septiembre-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("9") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("Sep") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("Sep") = 0
        End Try

        'Octubre-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("10") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("Oct") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("Oct") = 0
        End Try

        'Noviembre-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("11") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("Nov") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("Nov") = 0
        End Try

        'Diciembre-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("12") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("Dic") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("Dic") = 0
        End Try

        ' Must run after all twelve months are stored, because aTot is copied from the shared
        ' decTotal field as it stands when Calcular_decTotal returns.
        Calcular_decTotal()
        dr4.Item("aTot") = decTotal

    End Sub

    ''' <summary>
    ''' Mirrors Calcular_EntradasAnual for the other type group, summing aCan per month into columns
    ''' a01 through a12 of dr4 and the yearly total into aT2. It overwrites the same shared filter
    ''' fields, so after it runs strFilTip holds the eight-code condition.
    ''' </summary>
    Private Sub Calcular_SalidasAnual()

        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        strFilAlo = "(aAlo = " & PreparaStr(txtAlo.Text) & ")"
        ' These eight codes (F, S, D, T, V, M, K, P) share no code with the six used for Ene
        ' through Dic, so a given movement row is counted in at most one of the two column sets.
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"

        'Enero-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("1") & ")"
        ' The only change from the previous month's filter is strFilMes; the key, txtAlo and type
        ' conditions are reused unchanged.
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            ' An empty month stores DBNull here; Calcular_decTotal2 later replaces it with 0 in
            ' the row itself.
            dr4.Item("a01") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            ' The fallback writes 0 only for this month, and the next block still runs with a
            ' freshly built filter.
            dr4.Item("a01") = 0
        End Try

        'Febrero-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("2") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("a02") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("a02") = 0
        End Try

        'Marzo-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("3") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("a03") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("a03") = 0
        End Try

        'Abril-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("4") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("a04") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("a04") = 0
        End Try

        'Mayo-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("5") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("a05") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("a05") = 0
        End Try

        'Junio-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("6") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("a06") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("a06") = 0
        End Try

        'Julio-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("7") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("a07") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("a07") = 0
        End Try

        'Agosto-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("8") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("a08") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("a08") = 0
        End Try

        'Septiembre-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("9") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("a09") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("a09") = 0
        End Try

        'Octubre-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("10") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("a10") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("a10") = 0
        End Try

        'Noviembre-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("11") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("a11") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("a11") = 0
        End Try

        'Diciembre-------------------------------------------------------------------------
        strFilMes = "(aMes = " & PreparaStr("12") & ")"
        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes
        Try
            dr4.Item("a12") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4.Item("a12") = 0
        End Try

        ' Must follow the twelve month blocks because Calcular_decTotal2 reads a01 through a12
        ' from dr4. aT2 is then copied from decTotal, which that routine resets and accumulates.
        Calcular_decTotal2()
        dr4.Item("aT2") = decTotal

    End Sub

    ''' <summary>
    ''' Adds columns a01 through a12 of dr4 into the shared decTotal, handling each month on its
    ''' own. A DBNull cell is first written back into the row as 0, then the cell is converted to
    ''' Decimal and added, and any exception in that step counts the month as zero. Example: a01 =
    ''' 5, a02 = DBNull and a03 through a12 = 10 each gives 5 + 0 + 100 = 105, and a02 afterwards
    ''' holds 0 in dr4.
    ''' </summary>
    Private Sub Calcular_decTotal2()
        ' The reset is needed because decTotal is a form field that still holds whatever value the
        ' last caller left in it.
        decTotal = Decimal.Zero
        Try
            ' The IsDBNull check comes before the conversion because assigning DBNull to a Decimal
            ' throws, and the test lets a blank month become a real 0.
            bolNull = IsDBNull(dr4.Item("a01"))
            If bolNull Then
                ' Writing 0 back changes the row itself, so after this routine an empty month
                ' shows 0 in dr4 instead of staying blank.
                dr4.Item("a01") = 0
            End If
            ' This relies on implicit conversion of the cell's Object value to Decimal. A value
            ' that cannot convert throws, and the Catch counts the month as zero without changing
            ' the cell.
            decSubtotal = dr4.Item("a01")
        Catch ex As Exception
            ' Setting zero here also keeps the previous month's decSubtotal from being added a
            ' second time.
            decSubtotal = Decimal.Zero
        End Try
        ' The addition sits outside the Try, so it always runs with either the converted cell or
        ' zero.
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("a02"))
            If bolNull Then
                dr4.Item("a02") = 0
            End If
            decSubtotal = dr4.Item("a02")
        Catch ex As Exception
            decSubtotal = Decimal.Zero
        End Try
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("a03"))
            If bolNull Then
                dr4.Item("a03") = 0
            End If
            decSubtotal = dr4.Item("a03")
        Catch ex As Exception
            decSubtotal = Decimal.Zero
        End Try
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("a04"))
            If bolNull Then
                dr4.Item("a04") = 0
            End If
            decSubtotal = dr4.Item("a04")
        Catch ex As Exception
            decSubtotal = Decimal.Zero
        End Try
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("a05"))
            If bolNull Then
                dr4.Item("a05") = 0
            End If
            decSubtotal = dr4.Item("a05")
        Catch ex As Exception
            decSubtotal = Decimal.Zero
        End Try
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("a06"))
            If bolNull Then
                dr4.Item("a06") = 0
            End If
            decSubtotal = dr4.Item("a06")
        Catch ex As Exception
            decSubtotal = Decimal.Zero
        End Try
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("a07"))
            If bolNull Then
                dr4.Item("a07") = 0
            End If
            decSubtotal = dr4.Item("a07")
        Catch ex As Exception
            decSubtotal = Decimal.Zero
        End Try
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("a08"))
            If bolNull Then
                dr4.Item("a08") = 0
            End If
            decSubtotal = dr4.Item("a08")
        Catch ex As Exception
            decSubtotal = Decimal.Zero
        End Try
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("a09"))
            If bolNull Then
                dr4.Item("a09") = 0
            End If
            decSubtotal = dr4.Item("a09")
        Catch ex As Exception
            decSubtotal = Decimal.Zero
        End Try
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("a10"))
            If bolNull Then
                dr4.Item("a10") = 0
            End If
            decSubtotal = dr4.Item("a10")
        Catch ex As Exception
            decSubtotal = Decimal.Zero
        End Try
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("a11"))
            If bolNull Then
                dr4.Item("a11") = 0
            End If
            decSubtotal = dr4.Item("a11")
        Catch ex As Exception
            decSubtotal = Decimal.Zero
        End Try
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("a12"))
            If bolNull Then
                dr4.Item("a12") = 0
            End If
            decSubtotal = dr4.Item("a12")
        Catch ex As Exception
            decSubtotal = Decimal.Zero
        End Try
        ' After the twelfth addition decTotal holds the yearly sum. The routine returns nothing,
        ' so callers read decTotal directly, as Calcular_SalidasAnual does for aT2.
        decTotal = decTotal + decSubtotal
    End Sub
End Class
