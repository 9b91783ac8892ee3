' Fills the monthly columns of each row in the tabCdx table of dasCdx, one row per key held in
' aCve, using one of several yearly lookups. Every Cargar_ routine follows one pattern: size the
' progress bar to datCdx, walk every row, put the row in dr4 and its key in strClave, then call an
' Asignar_ routine that writes into dr4. Physical inventory values come from per-key queries on
' vwIfi2, and their cost from multiplying those by the matching vwCif2 values. Entries come from a
' single vwMov load that is filtered in memory by key and month. Shared fields (dr3, dr4, dr5,
' dasIni, strIni, strClave, strFiltro) carry data between methods, so each call depends on the
' fields its caller set just before it.
Imports System.Data.SqlClient

Partial Public Class frmAud_ConsultaAnualIns2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region



    ''' <summary>
    ''' Copies yearly physical inventory quantities from vwIfi2 into each tabCdx row. Rows with no
    ''' match in the view keep their current values.
    ''' </summary>
    Private Sub Cargar_InventarioFisicoAnual()


        If datCdx.Rows.Count > 0 Then

            intMax = datCdx.Rows.Count
            Parametros_ProgressBar()

            ' The connection is opened once and stays open for the whole loop, because
            ' Calcular_InvFisicoAnual builds its command on cnnBDOpeIni without opening it.
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()

            ' The loop bound comes from datCdx, but rows are read from tabCdx of dasCdx. The inner
            ' Try reports a failure for one key and the outer Try a failed row fetch. In both
            ' cases the loop goes on to the next row.
            For intI = 0 To datCdx.Rows.Count - 1
                PBar1.PerformStep()
                Try

                    dr4 = dasCdx.Tables("tabCdx").Rows(intI)
                    Try
                        strClave = dr4("aCve")
                        Calcular_InvFisicoAnual()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next

            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
            PBar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Queries vwIfi2 for the current strClave on the already open cnnBDOpeIni. It then hands the
    ''' first result row to Asignar_InvFisicoAnual through dr3.
    ''' </summary>
    Private Sub Calcular_InvFisicoAnual()

        Try

            ' The view key is the store text followed by the item key, with no separator. For
            ' example, txtAlo "01" and aCve "123" look up "01123".
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(txtAlo.Text & strClave)

            dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)

            dasIni = New DataSet
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")

            If Not dasIni Is Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
        End Try
        Try

            ' Rows(0) throws when the view has no row for the key, or when the fill failed and
            ' left no tblIni. The empty Catch then skips the assignment, so dr4 is left untouched.
            dr3 = dasIni.Tables("tblIni").Rows(0)
            Asignar_InvFisicoAnual()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Copies Ini and Ene through Dic from dr3 into dr4. Each column has its own Try, so a failure
    ''' zeros only that column and the others are still copied.
    ''' </summary>
    Private Sub Asignar_InvFisicoAnual()

        Try
            dr4("Ini") = dr3("Ini")
        Catch ex As Exception

            dr4("Ini") = 0
        End Try
        Try
            dr4("Ene") = dr3("Ene")
        Catch ex As Exception

            dr4("Ene") = 0

        End Try
        Try
            dr4("Feb") = dr3("Feb")
        Catch ex As Exception

            dr4("Feb") = 0

        End Try
        Try
            dr4("Mar") = dr3("Mar")
        Catch ex As Exception

            dr4("Mar") = 0

        End Try
        Try
            dr4("Abr") = dr3("Abr")
        Catch ex As Exception

            dr4("Abr") = 0

        End Try
        Try
            dr4("May") = dr3("May")
        Catch ex As Exception

            dr4("May") = 0

        End Try
        Try
            dr4("Jun") = dr3("Jun")
        Catch ex As Exception

            dr4("Jun") = 0

        End Try
        Try
            dr4("Jul") = dr3("Jul")
        Catch ex As Exception

            dr4("Jul") = 0

        End Try
        Try
            dr4("Ago") = dr3("Ago")
        Catch ex As Exception

            dr4("Ago") = 0

        End Try
        Try
            dr4("Sep") = dr3("Sep")
        Catch ex As Exception

            dr4("Sep") = 0

        End Try
        Try
            dr4("Oct") = dr3("Oct")
        Catch ex As Exception

            dr4("Oct") = 0

        End Try
        Try
            dr4("Nov") = dr3("Nov")
        Catch ex As Exception

            dr4("Nov") = 0

        End Try
        Try
            dr4("Dic") = dr3("Dic")
        Catch ex As Exception

            dr4("Dic") = 0

        End Try
    End Sub

    ''' <summary>
    ''' Fills each tabCdx row with a cost per period: the vwIfi2 quantity times the vwCif2 value for
    ''' the same key.
    ''' </summary>
    Private Sub Cargar_CostoInventarioFisicoAnual()


        If datCdx.Rows.Count > 0 Then

            intMax = datCdx.Rows.Count
            Parametros_ProgressBar()

            For intI = 0 To datCdx.Rows.Count - 1
                PBar1.PerformStep()
                Try

                    dr4 = dasCdx.Tables("tabCdx").Rows(intI)
                    Try
                        strClave = dr4("aCve")

                        ' strIni must be set before each Leer_InvFisico call, because that method
                        ' runs whatever query the field holds.
                        strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(txtAlo.Text & strClave)

                        Leer_InvFisico()


                        Try

                            ' A missing match or a failed read leaves dr3 as Nothing.
                            ' Asignar_CostoInvFisicoAnual then writes 0 to every column.
                            dr3 = dasIni.Tables("tblIni").Rows(0)
                        Catch ex As Exception
                            dr3 = Nothing
                        End Try

                        ' The second read replaces dasIni, so the vwIfi2 row has to be captured in
                        ' dr3 before this runs.
                        strIni = "SELECT * FROM vwCif2 WHERE aCve = " & PreparaStr(txtAlo.Text & strClave)

                        Leer_InvFisico()


                        Try

                            dr5 = dasIni.Tables("tblIni").Rows(0)
                        Catch ex As Exception
                            dr5 = Nothing
                        End Try

                        ' Runs even when either lookup found nothing, so every processed row gets
                        ' all thirteen columns rewritten.
                        Asignar_CostoInvFisicoAnual()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next

            PBar1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Opens cnnBDOpeIni, fills a new dasIni with the query in strIni as table tblIni, and closes
    ''' the connection in Finally. On a failure the error is shown, and the caller finds no usable
    ''' tblIni row.
    ''' </summary>
    Private Sub Leer_InvFisico()

        Try
            ' The connection string is assigned again before every Open, because the connection is
            ' disposed at the end of each read.
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()

            dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)

            dasIni = New DataSet
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")

            If Not dasIni Is Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Multiplies quantity by cost column by column. For example, dr3("Mar") = 5 and dr5("Mar") =
    ''' 12.5 give dr4("Mar") = 62.5. If dr3 or dr5 is Nothing, every product throws and each column
    ''' becomes 0.
    ''' </summary>
    Private Sub Asignar_CostoInvFisicoAnual()

        Try
            dr4("Ini") = dr3("Ini") * dr5("Ini")
        Catch ex As Exception

            dr4("Ini") = 0
        End Try
        Try
            dr4("Ene") = dr3("Ene") * dr5("Ene")
        Catch ex As Exception

            dr4("Ene") = 0

        End Try
        Try
            dr4("Feb") = dr3("Feb") * dr5("Feb")
        Catch ex As Exception

            dr4("Feb") = 0

        End Try
        Try
            dr4("Mar") = dr3("Mar") * dr5("Mar")
        Catch ex As Exception

            dr4("Mar") = 0

        End Try
        Try
            dr4("Abr") = dr3("Abr") * dr5("Abr")
        Catch ex As Exception

            dr4("Abr") = 0

        End Try
        Try
            dr4("May") = dr3("May") * dr5("May")
        Catch ex As Exception

            dr4("May") = 0

        End Try
        Try
            dr4("Jun") = dr3("Jun") * dr5("Jun")
        Catch ex As Exception

            dr4("Jun") = 0

        End Try
        Try
            dr4("Jul") = dr3("Jul") * dr5("Jul")
        Catch ex As Exception

            dr4("Jul") = 0

        End Try
        Try
            dr4("Ago") = dr3("Ago") * dr5("Ago")
        Catch ex As Exception

            dr4("Ago") = 0

        End Try
        Try
            dr4("Sep") = dr3("Sep") * dr5("Sep")
        Catch ex As Exception

            dr4("Sep") = 0

        End Try
        Try
            dr4("Oct") = dr3("Oct") * dr5("Oct")
        Catch ex As Exception

            dr4("Oct") = 0

        End Try
        Try
            dr4("Nov") = dr3("Nov") * dr5("Nov")
        Catch ex As Exception

            dr4("Nov") = 0

        End Try
        Try
            dr4("Dic") = dr3("Dic") * dr5("Dic")
        Catch ex As Exception

            dr4("Dic") = 0

        End Try
    End Sub

    ''' <summary>
    ''' Sums entry quantities per key and month from vwMov into each tabCdx row, and stores the
    ''' result of Calcular_decTotal in aTot.
    ''' </summary>
    Private Sub Cargar_EntradasAnual()


        If datCdx.Rows.Count > 0 Then
            ' vwMov is read once for all keys, and cnnBDOpeMov is closed straight after. The
            ' per-key monthly sums below use DataTable.Compute in memory, with no further database
            ' round trips.
            strMov = "SELECT * FROM vwMov "

            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()

            Leer_Mov()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
            ' Define_strFilTip runs before the loop because Define_strFiltro puts strFilTip into
            ' every filter.
            Define_strFilTip()

            intMax = datCdx.Rows.Count
            Parametros_ProgressBar()

            For intI = 0 To datCdx.Rows.Count - 1
                PBar1.PerformStep()
                Try

                    dr4 = dasCdx.Tables("tabCdx").Rows(intI)
                    Try
                        strClave = dr4("aCve")
                        Asignar_EntradasAnual()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next


            PBar1.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Builds the filter parts for the current key and the form's store, number and destination
    ''' fields. It then sums aCan once for each of the twelve months. Ini is not written here.
    ''' </summary>
    Private Sub Asignar_EntradasAnual()

        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        strFilNum = "(aNum = " & PreparaStr(txtNum.Text) & ")"
        strFilAlo = "(aAlo = " & PreparaStr(txtAlo.Text) & ")"
        strFilAld = "(aAld = " & PreparaStr(txtAld.Text) & ")"

        ' The month is passed through PreparaStr like the other filter values. Define_strFiltro
        ' must be called after each change to strFilMes, because strFiltro is built from it.
        strFilMes = "(aMes = " & PreparaStr("1") & ")"
        Define_strFiltro()
        Try
            ' Compute adds aCan over the datMov rows that match strFiltro. If the filter or the
            ' sum throws, the month is set to 0.
            dr4("Ene") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("Ene") = 0
        End Try


        strFilMes = "(aMes = " & PreparaStr("2") & ")"
        Define_strFiltro()
        Try
            dr4("Feb") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("Feb") = 0
        End Try


        strFilMes = "(aMes = " & PreparaStr("3") & ")"
        Define_strFiltro()
        Try
            dr4("Mar") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("Mar") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("4") & ")"
        Define_strFiltro()
        Try
            dr4("Abr") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("Abr") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("5") & ")"
        Define_strFiltro()
        Try
            dr4("May") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("May") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("6") & ")"
        Define_strFiltro()
        Try
            dr4("Jun") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("Jun") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("7") & ")"
        Define_strFiltro()
        Try
            dr4("Jul") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("Jul") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("8") & ")"
        Define_strFiltro()
        Try
            dr4("Ago") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("Ago") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("9") & ")"
        Define_strFiltro()
        Try
            dr4("Sep") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("Sep") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("10") & ")"
        Define_strFiltro()
        Try
            dr4("Oct") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("Oct") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("11") & ")"
        Define_strFiltro()
        Try
            dr4("Nov") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("Nov") = 0
        End Try

        strFilMes = "(aMes = " & PreparaStr("12") & ")"
        Define_strFiltro()
        Try
            dr4("Dic") = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            dr4("Dic") = 0
        End Try

        ' The total is calculated only after all twelve months are written to dr4.
        Calcular_decTotal()

        dr4("aTot") = decTotal
    End Sub

    ''' <summary>
    ''' Joins the key, store, type and month conditions, and adds number and destination only when
    ''' their text boxes are not empty. For example, with txtNum empty and txtAld filled, the result
    ''' is strFilIns AND strFilAlo AND strFilTip AND strFilMes AND strFilAld. The store condition is
    ''' always included, even when txtAlo is empty.
    ''' </summary>
    Private Sub Define_strFiltro()

        strFiltro = strFilIns & " AND " & strFilAlo & " AND " & strFilTip & " AND " & strFilMes

        If Len(txtNum.Text) > 0 Then
            strFiltro = strFiltro & " AND " & strFilNum
        End If

        If Len(txtAld.Text) > 0 Then
            strFiltro = strFiltro & " AND " & strFilAld
        End If

    End Sub

    ''' <summary>
    ''' Uses the same vwMov load and per-row walk as Cargar_EntradasAnual. The work for each row is
    ''' done by Asignar_CostoEntradasAnual, with dr4 and strClave set first.
    ''' </summary>
    Private Sub Cargar_CostoEntradasAnual()


        If datCdx.Rows.Count > 0 Then
            strMov = "SELECT * FROM vwMov "

            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()

            Leer_Mov()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
            Define_strFilTip()

            intMax = datCdx.Rows.Count
            Parametros_ProgressBar()

            For intI = 0 To datCdx.Rows.Count - 1
                PBar1.PerformStep()
                Try

                    dr4 = dasCdx.Tables("tabCdx").Rows(intI)
                    Try
                        strClave = dr4("aCve")
                        Asignar_CostoEntradasAnual()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next


            PBar1.Visible = False
        End If

    End Sub

End Class
