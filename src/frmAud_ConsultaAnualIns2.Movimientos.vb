' Fills a yearly, month-by-month table for each item: it loads the movement rows once, then walks
' the rows of tabCdx and writes each item's monthly figures into that item's row. Monthly values
' come from DataTable.Compute over the movement table, using filter text built from shared string
' fields (strFilIns, strFilMes and the rest) that Define_strFiltro joins into strFiltro. The form
' fields strClave and dr4 carry the current item between methods, so Cargar_Movimientos must set
' both before any per-item calculation runs. Define_strFilTip and Selecciona_ModEncabezado turn
' the same report mode and movement-combo index into a type filter and its matching header text.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmAud_ConsultaAnualIns2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums column aExt of the movement table once per month for the current item (strClave) and
    ''' the warehouse, destination and number typed in the form. Each sum goes into that month's
    ''' column of dr4, and the year total goes into aTot, so dr4 and strClave must already refer to
    ''' the same item.
    ''' </summary>
    Private Sub Asignar_CostoEntradasAnual()
        ' The item, warehouse, destination and number parts are set once here and stay fixed for
        ' all twelve Compute calls. Before each call only strFilMes is reassigned and
        ' Define_strFiltro runs again; skipping that call would reuse the previous month's filter.
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        strFilAlo = "(aAlo = " & PreparaStr(txtAlo.Text) & ")"
        strFilAld = "(aAld = " & PreparaStr(txtAld.Text) & ")"
        strFilNum = "(aNum = " & PreparaStr(txtNum.Text) & ")"
        strFilMes = "(aMes = " & PreparaStr("1") & ")"
        ' Each month filter is built by Define_strFiltro, as for the quantities (with the number and
        ' destination warehouse when given). Only the month part changes from one block to the next.
        Define_strFiltro()
        ' Compute returns DBNull rather than throwing when no movement matches the month, and
        ' Calcular_decTotal later turns that into 0. The Catch only covers Compute throwing, for
        ' example on filter text it cannot evaluate. It then records 0 so the remaining months
        ' still run.
        Try
            dr4.Item("Ene") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("Ene") = 0
        End Try

        ' Months 2 to 12 repeat the same steps, each storing into its three-letter column (Feb
        ' through Dic).
        strFilMes = "(aMes = " & PreparaStr("2") & ")"
        Define_strFiltro()
        Try
            dr4.Item("Feb") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("Feb") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("3") & ")"
        Define_strFiltro()
        Try
            dr4.Item("Mar") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("Mar") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("4") & ")"
        Define_strFiltro()
        Try
            dr4.Item("Abr") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("Abr") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("5") & ")"
        Define_strFiltro()
        Try
            dr4.Item("May") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("May") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("6") & ")"
        Define_strFiltro()
        Try
            dr4.Item("Jun") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("Jun") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("7") & ")"
        Define_strFiltro()
        Try
            dr4.Item("Jul") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("Jul") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("8") & ")"
        Define_strFiltro()
        Try
            dr4.Item("Ago") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("Ago") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("9") & ")"
        Define_strFiltro()
        Try
            dr4.Item("Sep") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("Sep") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("10") & ")"
        Define_strFiltro()
        Try
            dr4.Item("Oct") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("Oct") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("11") & ")"
        Define_strFiltro()
        Try
            dr4.Item("Nov") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("Nov") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("12") & ")"
        Define_strFiltro()
        Try
            dr4.Item("Dic") = datMov.Compute("SUM(aExt)", strFiltro)
        Catch exc0 As Exception
            dr4.Item("Dic") = 0
        End Try

        ' Calcular_decTotal also writes 0 over any DBNull month in dr4. Example: Ene 120.5, Mar 30
        ' and no matches in the other months gives aTot 150.5, and every month without matches
        ' shows 0.
        Calcular_decTotal()
        dr4.Item("aTot") = decTotal

    End Sub

    ''' <summary>
    ''' Picks the aTip filter from report mode modRep and the movement combo index. Each listed
    ''' index selects one type code. An index past the listed ones, or -1 when nothing is selected,
    ''' falls to Case Else and ORs together every code of that mode. For any modRep other than 37,
    ''' 40 or 44, strFilTip keeps its previous value.
    ''' </summary>
    Private Sub Define_strFilTip()
        Select Case modRep
            Case Is = 37
                ' Mode 37 uses six codes at indexes 0 to 5. Their order must match the header
                ' names in Selecciona_ModEncabezado so the title describes the filtered rows; for
                ' example, index 3 gives aTip R and header TRASPASOS-E.
                Select Case Val(cmbMov.SelectedIndex())
                    Case Is = 0
                        strFilTip = "(aTip = " & PreparaStr("C") & ")"
                    Case Is = 1
                        strFilTip = "(aTip = " & PreparaStr("E") & ")"
                    Case Is = 2
                        strFilTip = "(aTip = " & PreparaStr("N") & ")"
                    Case Is = 3
                        strFilTip = "(aTip = " & PreparaStr("R") & ")"
                    Case Is = 4
                        strFilTip = "(aTip = " & PreparaStr("I") & ")"
                    Case Is = 5
                        strFilTip = "(aTip = " & PreparaStr("G") & ")"
                    Case Else
                        strFilTip = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & PreparaStr("N") & " OR aTip = " & PreparaStr("R") & " OR aTip = " & PreparaStr("I") & " OR aTip = " & PreparaStr("G") & ")"
                End Select
            ' Modes 40 and 44 map indexes 0 to 7 to the same eight codes, so a change to one
            ' branch must be copied to the other to keep both reports alike.
            Case Is = 40
                Select Case Val(cmbMov.SelectedIndex())
                    Case Is = 0
                        strFilTip = "(aTip = " & PreparaStr("F") & ")"
                    Case Is = 1
                        strFilTip = "(aTip = " & PreparaStr("S") & ")"
                    Case Is = 2
                        strFilTip = "(aTip = " & PreparaStr("D") & ")"
                    Case Is = 3
                        strFilTip = "(aTip = " & PreparaStr("T") & ")"
                    Case Is = 4
                        strFilTip = "(aTip = " & PreparaStr("V") & ")"
                    Case Is = 5
                        strFilTip = "(aTip = " & PreparaStr("M") & ")"
                    Case Is = 6
                        strFilTip = "(aTip = " & PreparaStr("K") & ")"
                    Case Is = 7
                        strFilTip = "(aTip = " & PreparaStr("P") & ")"
                    Case Else
                        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
                End Select
            Case Is = 44
                Select Case Val(cmbMov.SelectedIndex())
                    Case Is = 0
                        strFilTip = "(aTip = " & PreparaStr("F") & ")"
                    Case Is = 1
                        strFilTip = "(aTip = " & PreparaStr("S") & ")"
                    Case Is = 2
                        strFilTip = "(aTip = " & PreparaStr("D") & ")"
                    Case Is = 3
                        strFilTip = "(aTip = " & PreparaStr("T") & ")"
                    Case Is = 4
                        strFilTip = "(aTip = " & PreparaStr("V") & ")"
                    Case Is = 5
                        strFilTip = "(aTip = " & PreparaStr("M") & ")"
                    Case Is = 6
                        strFilTip = "(aTip = " & PreparaStr("K") & ")"
                    Case Is = 7
                        strFilTip = "(aTip = " & PreparaStr("P") & ")"
                    Case Else
                        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Sets modEncabezado from the same modRep and combo index as Define_strFilTip. An unmatched
    ''' index gives the "all" heading that pairs with the ORed filter, and an unknown modRep leaves
    ''' the header unchanged.
    ''' </summary>
    Private Sub Selecciona_ModEncabezado()
        Select Case modRep
            Case Is = 37
                Select Case Val(cmbMov.SelectedIndex())
                    Case Is = 0
                        modEncabezado = "COMPRAS"
                    Case Is = 1
                        modEncabezado = "ENTRADAS"
                    Case Is = 2
                        modEncabezado = "NOTAS DE CREDITO"
                    Case Is = 3
                        modEncabezado = "TRASPASOS-E"
                    Case Is = 4
                        modEncabezado = "RENDIMIENTO-E"
                    Case Is = 5
                        modEncabezado = "PROG PROD-E"
                    Case Else
                        modEncabezado = "TODAS LAS ENTRADAS"
                End Select
            Case Is = 40
                Select Case Val(cmbMov.SelectedIndex())
                    Case Is = 0
                        modEncabezado = "FACTURAS"
                    Case Is = 1
                        modEncabezado = "SALIDAS"
                    Case Is = 2
                        modEncabezado = "DEVOLUCIONES"
                    Case Is = 3
                        modEncabezado = "TRASPASOS-S"
                    Case Is = 4
                        modEncabezado = "VENTAS"
                    Case Is = 5
                        modEncabezado = "RENDIMIENTOS-S"
                    Case Is = 6
                        modEncabezado = "NOTAS DE VENTA"
                    Case Is = 7
                        modEncabezado = "PROG PROD-S"
                    Case Else
                        modEncabezado = "TODAS LAS SALIDAS"
                End Select
            Case Is = 44
                Select Case Val(cmbMov.SelectedIndex())
                    Case Is = 0
                        modEncabezado = "FACTURAS"
                    Case Is = 1
                        modEncabezado = "SALIDAS"
                    Case Is = 2
                        modEncabezado = "DEVOLUCIONES"
                    Case Is = 3
                        modEncabezado = "TRASPASOS-S"
                    Case Is = 4
                        modEncabezado = "VENTAS"
                    Case Is = 5
                        modEncabezado = "RENDIMIENTOS-S"
                    Case Is = 6
                        modEncabezado = "NOTAS DE VENTA"
                    Case Is = 7
                        modEncabezado = "PROG PROD-S"
                    Case Else
                        modEncabezado = "TODAS LAS SALIDAS"
                End Select
        End Select
    End Sub


    ''' <summary>
    ''' Adds the twelve month columns of dr4 into decTotal. decTotal is reset first because it is a
    ''' shared field and would otherwise carry the previous item's sum.
    ''' </summary>
    Private Sub Calcular_decTotal()
        decTotal = 0
        Try
            ' A DBNull month is written back as 0 in the row itself, so the row shows 0 and the
            ' read into decSubtotal does not fail on converting DBNull.
            bolNull = IsDBNull(dr4.Item("Ene"))
            If bolNull = True Then
                dr4.Item("Ene") = 0
            End If
            decSubtotal = dr4.Item("Ene")

        Catch exc As Exception
            ' Forcing 0 here matters because decSubtotal is shared. Without it, a month whose read
            ' failed would add the previous month's value a second time.
            decSubtotal = 0
        End Try
        ' Running example: Ene 10 gives 10, Feb DBNull is stored as 0 and keeps 10, then Mar 5
        ' gives 15.
        decTotal = decTotal + decSubtotal

        Try
            bolNull = IsDBNull(dr4.Item("Feb"))
            If bolNull = True Then
                dr4.Item("Feb") = 0
            End If
            decSubtotal = dr4.Item("Feb")
        Catch exc As Exception
            decSubtotal = 0
        End Try
        decTotal = decTotal + decSubtotal

        Try
            bolNull = IsDBNull(dr4.Item("Mar"))
            If bolNull = True Then
                dr4.Item("Mar") = 0
            End If
            decSubtotal = dr4.Item("Mar")
        Catch exc As Exception
            decSubtotal = 0
        End Try
        decTotal = decTotal + decSubtotal

        Try
            bolNull = IsDBNull(dr4.Item("Abr"))
            If bolNull = True Then
                dr4.Item("Abr") = 0
            End If
            decSubtotal = dr4.Item("Abr")
        Catch exc As Exception
            decSubtotal = 0
        End Try
        decTotal = decTotal + decSubtotal

        Try
            bolNull = IsDBNull(dr4.Item("May"))
            If bolNull = True Then
                dr4.Item("May") = 0
            End If
            decSubtotal = dr4.Item("May")
        Catch exc As Exception
            decSubtotal = 0
        End Try
        decTotal = decTotal + decSubtotal

        Try
            bolNull = IsDBNull(dr4.Item("Jun"))
            If bolNull = True Then
                dr4.Item("Jun") = 0
            End If
            decSubtotal = dr4.Item("Jun")
        Catch exc As Exception
            decSubtotal = 0
        End Try
        decTotal = decTotal + decSubtotal

        Try
            bolNull = IsDBNull(dr4.Item("Jul"))
            If bolNull = True Then
                dr4.Item("Jul") = 0
            End If
            decSubtotal = dr4.Item("Jul")
        Catch exc As Exception
            decSubtotal = 0
        End Try
        decTotal = decTotal + decSubtotal

        Try
            bolNull = IsDBNull(dr4.Item("Ago"))
            If bolNull = True Then
                dr4.Item("Ago") = 0
            End If
            decSubtotal = dr4.Item("Ago")
        Catch exc As Exception
            decSubtotal = 0
        End Try
        decTotal = decTotal + decSubtotal

        Try
            bolNull = IsDBNull(dr4.Item("Sep"))
            If bolNull = True Then
                dr4.Item("Sep") = 0
            End If
            decSubtotal = dr4.Item("Sep")
        Catch exc As Exception
            decSubtotal = 0
        End Try
        decTotal = decTotal + decSubtotal
        Try
            bolNull = IsDBNull(dr4.Item("Oct"))
            If bolNull = True Then
                dr4.Item("Oct") = 0
            End If
            decSubtotal = dr4.Item("Oct")
        Catch exc As Exception
            decSubtotal = 0
        End Try
        decTotal = decTotal + decSubtotal

        Try
            bolNull = IsDBNull(dr4.Item("Nov"))
            If bolNull = True Then
                dr4.Item("Nov") = 0
            End If
            decSubtotal = dr4.Item("Nov")
        Catch exc As Exception
            decSubtotal = 0
        End Try
        decTotal = decTotal + decSubtotal

        Try
            bolNull = IsDBNull(dr4.Item("Dic"))
            If bolNull = True Then
                dr4.Item("Dic") = 0
            End If
            decSubtotal = dr4.Item("Dic")
        Catch exc As Exception
            decSubtotal = 0
        End Try
        decTotal = decTotal + decSubtotal

    End Sub

    ''' <summary>
    ''' Loads the movements, then fills one yearly row per supply item in tabCdx. With no items in
    ''' the table it returns before opening the connection.
    ''' </summary>
    Private Sub Cargar_Movimientos()
        ' With no items the connection is never opened and the progress bar is left untouched.
        If datCdx.Rows.Count <= 0 Then
            Exit Sub
        End If

        ' strMov is set before Leer_Mov is called, and that call sits between Open and Close, so
        ' the connection is open while it runs.
        strMov = "SELECT * FROM vwMov "
        cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
        ' Open is not inside any Try. A failed connection ends the method and passes the exception
        ' to the caller before any item is processed.
        cnnBDOpeMov.Open()

        Leer_Mov()
        cnnBDOpeMov.Close()
        cnnBDOpeMov.Dispose()

        ' intMax is set to the item count before Parametros_ProgressBar is called, and the loop
        ' below calls PerformStep once per item.
        intMax = datCdx.Rows.Count
        Parametros_ProgressBar()

        ' The loop bound comes from datCdx, but each row is read from tabCdx in dasCdx. Both must
        ' hold the same rows in the same order, or an index may fall outside tabCdx (reported by
        ' the outer Catch) or pair the wrong item.
        For intI = 0 To datCdx.Rows.Count - 1
            PBar1.PerformStep()
            Try
                dr4 = dasCdx.Tables("tabCdx").Rows(intI)
                Try
                    ' strClave is the key the per-item calculations filter on. It is reset for
                    ' every row before they run.
                    strClave = dr4.Item("aCve")
                    ' With chkImp unchecked the plain calculations fill the row; with it checked
                    ' the Importe variants are used instead. Exactly one pair runs per item.
                    If chkImp.Checked = False Then
                        Calcular_EntradasAnual()
                        Calcular_SalidasAnual()
                    Else
                        Calcular_EntradasAnualImporte()
                        Calcular_SalidasAnualImporte()
                    End If
                Catch exc As Exception
                    ' The message is shown and the loop moves on, so one failing item does not
                    ' stop the rest from being filled. The outer Catch covers failure to fetch the
                    ' row itself.
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        Next
        ' The bar is hidden only after every item has been visited.
        PBar1.Visible = False

    End Sub

End Class
