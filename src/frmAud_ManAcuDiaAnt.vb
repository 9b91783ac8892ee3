' Builds a year of monthly figures and saves them as a series of records, one per code in strRep,
' for location intLoc or for all locations when intLoc is 0. Each block either runs a
' month-filtered SUM or COUNT query built in strAnv through Suma_Concentrados, or derives its
' figures from arrays filled by earlier blocks, and leaves twelve values in decVecVta before
' Graba_Registro is called. All state is kept in form-level fields: intMes is the month cursor,
' strRep and strRepLoc name the record, and the decV arrays hold totals that later ratio blocks
' divide by. Because of this the order of the blocks must be kept. PBar1 advances once before each
' of the 48 records.
Imports System.Data.SqlClient
Imports Crystal_Utils.modCRUtils

Partial Public Class frmAud_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The 48 blocks run straight through with no branching between them. A block that skips
    ''' Iniciar_VecVta either overwrites every month of decVecVta or reads on purpose the figures
    ''' the block before it left there, so moving or inserting a block can change what later records
    ''' contain.
    ''' </summary>
    Private Sub Grabar_Concentrados()

        ' Iniciar_Vvta runs only once, ahead of every record, while Iniciar_VecVta is repeated per
        ' block; the step that follows is the progress step for the first record, code 34.
        Call Iniciar_Vvta()
        PBar1.PerformStep()

        ' Code 34 sums AnvTipTot_Venta or AnvTipLoc_Venta for tipo "A"; each month's result is
        ' also copied into decVAli, which code 45 later divides by decVSub.
        strRep = "34"
        ' Iniciar_VecVta is called at the start of every query block and also before codes 04, 05,
        ' 45, 46 and 47, but not before the ratio blocks that reuse the previous block's
        ' decVecVta.
        Call Iniciar_VecVta()

        ' intMes is a shared field, so each block resets it; the loop tests at the bottom and runs
        ' months 1 to 12 exactly, while a missing reset would run the body once with intMes = 13.
        intMes = 1
        Do
            'Grabar Concentrados
            If intLoc = 0 Then
                ' With intLoc = 0 the totals table is read; the filter uses Month() alone, so rows
                ' with the same month number from any year are added together.
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("A")
            Else
                ' strRepLoc is only assigned in this branch, so when intLoc is 0 it keeps whatever
                ' value it held before this block.
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("A") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            ' Suma_Concentrados is handed the query through strAnv; the code right after it treats
            ' decVecVta(intMes) as this month's result.
            Call Suma_Concentrados()

            ' The empty Catch discards any exception raised by the copy, leaving that month of
            ' decVAli with the value it already had.
            Try
                decVAli(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        ' Graba_Registro runs once per code, after the month loop, so it sees all twelve entries
        ' of decVecVta as they stand at that point.
        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 35 repeats the code 34 query for tipo "B" and keeps the monthly results in decVBeb,
        ' the numerator of code 46.
        strRep = "35"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("B")
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("B") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVBeb(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 36 does the same for tipo "O" into decVOtr, the numerator of code 47.
        strRep = "36"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("O")
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("O") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVOtr(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 01 counts rows, not amounts: each month gets the number of non-null dates in
        ' AnvVtaTot or AnvVtaLoc, and a month with no rows gives 0. The count is kept in decVDia,
        ' the divisor of codes 05, 16, 19, 22 and 25.
        strRep = "01"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                ' In this query only the month is filtered and no tipo is used.
                strAnv = "SELECT COUNT(AnvVtaTot_Fecha) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT COUNT(AnvVtaLoc_Fecha) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVDia(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 02 sums the sale amounts into decVSub, which is added to IVA in code 04 and is the
        ' base of the percentages in codes 45 to 47.
        strRep = "02"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Importe) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Importe) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVSub(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 03 sums IVA into decVIva, the second addend of code 04.
        strRep = "03"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Iva) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Iva) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVIva(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        strRep = "04"
        Call Iniciar_VecVta()

        intMes = 1
        ' Code 04 runs no query and needs codes 02 and 03 to have run first.
        Do
            ' In the derived blocks strRepLoc is built whatever intLoc is, unlike in the query
            ' blocks.
            strRepLoc = strRep & intLoc.ToString

            Try
                ' The month total is amount plus IVA, e.g. 10000 + 1600 = 11600. It is stored both
                ' as this record's value and in decVTot, the base of codes 05, 07, 12, 15, 18, 21,
                ' 24, 27, 29 and 31.
                decVecVta(intMes) = decVSub(intMes) + decVIva(intMes)
                decVTot(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 05 is the average per counted day: decVTot divided by decVDia, e.g. 11600 / 29 =
        ' 400.
        strRep = "05"
        Call Iniciar_VecVta()

        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            Try
                ' A month with a zero count gets Nothing, the default of the element type, instead
                ' of a division by zero.
                If decVDia(intMes) = 0 Then
                    decVecVta(intMes) = Nothing
                Else
                    decVecVta(intMes) = decVTot(intMes) / decVDia(intMes)
                End If
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 45 expresses decVAli as a percentage of decVSub, the amount without IVA rather than
        ' decVTot.
        strRep = "45"
        Call Iniciar_VecVta()

        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            Try
                If decVSub(intMes) = 0 Then
                    decVecVta(intMes) = Nothing
                Else
                    ' For example 3000 / 10000 * 100 = 30; a zero decVSub gives Nothing for that
                    ' month.
                    decVecVta(intMes) = (decVAli(intMes) / decVSub(intMes)) * 100
                End If
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 46 is the same percentage for decVBeb, e.g. 2500 / 10000 * 100 = 25.
        strRep = "46"
        Call Iniciar_VecVta()

        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            Try
                If decVSub(intMes) = 0 Then
                    decVecVta(intMes) = Nothing
                Else
                    decVecVta(intMes) = (decVBeb(intMes) / decVSub(intMes)) * 100
                End If
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 47 is the same percentage for decVOtr, so with codes 45 and 46 the three add up to
        ' the share of the three tipos in decVSub.
        strRep = "47"
        Call Iniciar_VecVta()

        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            Try
                If decVSub(intMes) = 0 Then
                    decVecVta(intMes) = Nothing
                Else
                    decVecVta(intMes) = (decVOtr(intMes) / decVSub(intMes)) * 100
                End If
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 06 sums the adjustment amounts. They are not copied to any array, so they survive
        ' in decVecVta only until code 07 reads them.
        strRep = "06"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_AjustesImporte) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_AjustesImporte) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 07 does not call Iniciar_VecVta because it divides the code 06 figures still held
        ' in decVecVta by decVTot, e.g. 580 / 11600 * 100 = 5. These derived loops have no Try, so
        ' an exception leaves Grabar_Concentrados and no later record is written.
        strRep = "07"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 08 sums the adjustment record counts; they are saved as they are and feed no later
        ' block.
        strRep = "08"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_AjustesRegistros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_AjustesRegistros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 09 sums the cancelled amounts into decVCai, used by codes 11 and 12.
        strRep = "09"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancImporte) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_CancImporte) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVCai(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 10 sums the cancelled units into decVCar, the divisor of code 11.
        strRep = "10"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancUnidades) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_CancUnidades) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVCar(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 11 writes every month in both branches, so it needs no reset; each month is decVCai
        ' / decVCar, e.g. 450 / 9 = 50.
        strRep = "11"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVCar(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = decVCai(intMes) / decVCar(intMes)
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 12 gives the cancelled amount as a percentage of decVTot, e.g. 450 / 11600 * 100 ≈
        ' 3.88; a zero total gives Nothing.
        strRep = "12"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = (decVCai(intMes) / decVTot(intMes)) * 100
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 13 sums the cancelled record counts, saved as they are.
        strRep = "13"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancRegistros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_CancRegistros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 14 sums the units into decVPlu and also leaves them in decVecVta for code 15.
        strRep = "14"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Unidades) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Unidades) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVPlu(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 15 reads the unit totals left by code 14 and replaces each with decVTot divided by
        ' it, e.g. 11600 / 290 = 40; zero units give Nothing.
        strRep = "15"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 16 is units per counted day, decVPlu / decVDia, e.g. 290 / 29 = 10.
        strRep = "16"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = decVPlu(intMes) / decVDia(intMes)
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Codes 37, 38 and 39 sum the Plus column for tipos "A", "B" and "O" in turn; none of them
        ' is copied to an array.
        strRep = "37"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("A")
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("A") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Same query as code 37 with tipo "B".
        strRep = "38"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("B")
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("B") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Same query as code 37 with tipo "O".
        strRep = "39"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("O")
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("O") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 17 sums the accounts into decVCta and leaves them in decVecVta for code 18.
        strRep = "17"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Cuentas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Cuentas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVCta(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 18 replaces each account total with decVTot divided by it, e.g. 11600 / 145 = 80;
        ' zero accounts give Nothing.
        strRep = "18"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 19 is accounts per counted day, decVCta / decVDia.
        strRep = "19"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = decVCta(intMes) / decVDia(intMes)
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 20 sums the notes into decVNot and leaves them in decVecVta for code 21.
        strRep = "20"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Notas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Notas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVNot(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 21 divides decVTot by the code 20 figures still in decVecVta, as code 18 does for
        ' accounts.
        strRep = "21"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 22 is notes per counted day, decVNot / decVDia.
        strRep = "22"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = decVNot(intMes) / decVDia(intMes)
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 23 sums persons into decVCli and leaves them in decVecVta for code 24.
        strRep = "23"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Personas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Personas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVCli(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 24 is decVTot per person, e.g. 11600 / 232 = 50, using the code 23 figures still in
        ' decVecVta.
        strRep = "24"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 25 is persons per counted day, decVCli / decVDia.
        strRep = "25"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = decVCli(intMes) / decVDia(intMes)
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 26 sums the card amounts into decVTar, the divisor of code 33, and leaves them in
        ' decVecVta for code 27.
        strRep = "26"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Tarjetas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Tarjetas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVTar(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 27 is the card amount as a percentage of decVTot, e.g. 4200 / 11600 * 100 ≈ 36.2.
        strRep = "27"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 41 sums TarNum into decVTan, the divisor of code 48; it sits between codes 27 and
        ' 28 and reads no decVecVta, so the code 28 query still starts fresh.
        strRep = "41"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_TarNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_TarNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            Try
                decVTan(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 28 sums cash and leaves it in decVecVta for code 29.
        strRep = "28"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Efectivo) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Efectivo) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 29 is cash as a percentage of decVTot, computed like code 27.
        strRep = "29"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 42 sums EfeNum, saved as it is.
        strRep = "42"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_EfeNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_EfeNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 30 sums Otros and leaves the figures for code 31.
        strRep = "30"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Otros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Otros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 31 is Otros as a percentage of decVTot, computed like code 27.
        strRep = "31"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 43 runs the same TarNum query as code 41 under a different code, without copying to
        ' an array.
        strRep = "43"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_TarNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_TarNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 32 sums Propina and leaves the figures in decVecVta for code 33.
        strRep = "32"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Propina) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Propina) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 33 takes Propina as a percentage of the card amount in decVTar, not of decVTot,
        ' e.g. 420 / 4200 * 100 = 10; a month with no card amount gives Nothing.
        strRep = "33"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVTar(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTar(intMes)) * 100
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 44 sums ProNum and leaves the figures for code 48.
        strRep = "44"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_ProNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_ProNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 48 is ProNum as a percentage of the TarNum totals in decVTan from code 41, e.g. 30
        ' / 120 * 100 = 25.
        strRep = "48"
        strRepLoc = strRep & intLoc.ToString

        intMes = 1
        Do
            If decVTan(intMes) = 0 Then
                decVecVta(intMes) = Nothing
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTan(intMes)) * 100
            End If

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

        PBar1.PerformStep()

        ' Code 40 sums Abierto and is the last record; its Graba_Registro call is not followed by
        ' a progress step.
        strRep = "40"
        Call Iniciar_VecVta()

        intMes = 1
        Do
            'Grabar_Concentrados
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Abierto) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Abierto) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If

            Call Suma_Concentrados()

            intMes += 1
        Loop While intMes <= 12

        Call Graba_Registro()

    End Sub

End Class
