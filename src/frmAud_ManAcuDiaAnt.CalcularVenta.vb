' Builds a day's sales totals from a fixed-width transaction file, reading each field by column
' position with Mid and Val. Calcular_venta loads up to eight supercategory names, then walks the
' file past its header line. Type 0 records feed per-location and overall counters. Type 1 records
' feed either payment buckets or item sale and cancellation totals. Shared form fields are set
' just before each Alta_ and Grabar_ call. Calcular_RegistrosOrder1 counts the lines into intMax,
' which Parametros_ProgressBar makes PBar1's maximum for the per-line steps.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.Data.OleDb


Partial Public Class frmAud_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads strOrder1 line by line and adds into arrays indexed by location 1 to 9 and into
    ''' overall totals. Each line is handled inside its own Try with an empty Catch, so a line that
    ''' throws is dropped silently. Any sums added before the failing statement stay in place.
    ''' </summary>
    Private Sub Calcular_venta()
        Dim strTemp1 As String

        ' The wait cursor stays on for the whole pass and is restored after the outer Try,
        ' including after an error.
        Cursor.Current = Cursors.WaitCursor
        ' The names are loaded first. This call also advances intLinea, which is why the counter
        ' is reset before the loop.
        Obtener_nombres_supercategorias()
        Try

            ' File number 1 stays open until the Finally below closes it.
            FileOpen(1, strPathTrf & "\" & strOrder1, OpenMode.Input)

            ' The reset is needed because Obtener_nombres_supercategorias leaves intLinea at its
            ' own line count. The intLinea > 1 test must start from zero so that only the header
            ' line is skipped.
            intLinea = 0
            Do While Not EOF(1)
                strLinea = LineInput(1)
                ' There is one step per line read, header included, so the bar ends at the maximum
                ' taken from Calcular_RegistrosOrder1's line count.
                PBar1.PerformStep()
                intLinea = intLinea + 1
                If intLinea > 1 Then
                    ' Column 9 holds the record type, and only types 0 and 1 are used. The
                    ' location comes from column 111, and any value outside 1 to 9 falls back to
                    ' 1: a blank or "0" gives Val 0 and so location 1. Lines of other types leave
                    ' intLoc unchanged and add nothing.
                    If Mid(strLinea, 9, 1) = "0" Or Mid(strLinea, 9, 1) = "1" Then
                        intLoc = Val(Mid(strLinea, 111, 1))
                        If intLoc < 1 Or intLoc > 9 Then
                            intLoc = 1
                        End If
                    End If

                    If Mid(strLinea, 9, 1) = "0" Then

                        Try
                            ' Type 0 records are skipped when column 40 is "1" and the amount at
                            ' columns 46 to 53 is zero. They are also skipped when the two-digit
                            ' field at columns 17 to 18 is zero.
                            If Mid(strLinea, 40, 1) = "1" And Val(Mid(strLinea, 46, 8)) = "0" Then
                            Else
                                If Val(Mid(strLinea, 17, 2)) = 0 Then
                                Else

                                    Try
                                        ' The people count comes from columns 28 to 29, so "03"
                                        ' gives 3.
                                        intCli = Val(Mid(strLinea, 28, 2))
                                    Catch ex As Exception
                                        intCli = 0
                                    End Try


                                    ' A zero count becomes 1, unless the second character of
                                    ' modVecRep is "1", in which case it stays 0.
                                    If intCli = 0 Then
                                        If Mid(modVecRep, 2, 1) = "1" Then
                                            intCli = 0
                                        Else
                                            intCli = 1
                                        End If
                                    End If

                                    decImpTem = Val(Mid(strLinea, 46, 8))
                                    ' People, record count and notes (column 27) are counted only
                                    ' for a positive amount. The IVA, change and amount sums below
                                    ' are added for every accepted type 0 line, including zero or
                                    ' negative ones.
                                    If decImpTem > 0 Then
                                        intPer(intLoc) = intPer(intLoc) + intCli
                                        intPerTot = intPerTot + intCli

                                        intCue(intLoc) = intCue(intLoc) + 1
                                        intCueTot = intCueTot + 1
                                        strCue = intCueTot.ToString

                                        intNot(intLoc) = intNot(intLoc) + CInt(Val(Mid(strLinea, 27, 1)))
                                        intNotTot = intNotTot + CInt(Val(Mid(strLinea, 27, 1)))
                                    End If

                                    ' IVA comes from columns 54 to 61, change from 70 to 77 and
                                    ' amount from 46 to 53. Each is summed per location and
                                    ' overall.
                                    decIva(intLoc) += CDec(Val(Mid(strLinea, 54, 8)))
                                    decIvaTot += CDec(Val(Mid(strLinea, 54, 8)))

                                    decCamImp(intLoc) += CDec(Val(Mid(strLinea, 70, 8)))
                                    decCamb += CDec(Val(Mid(strLinea, 70, 8)))

                                    decTotImp(intLoc) += CDec(Val(Mid(strLinea, 46, 8)))
                                    ' decTot0 sums type 0 amounts. After the loop it is subtracted
                                    ' from decTot1 to give decAbie.
                                    decTot0 += CDec(Val(Mid(strLinea, 46, 8)))

                                    ' Department fields for a type 0 line carry zero quantity and
                                    ' amount, the short name from columns 30 to 35 and the
                                    ' classification from column 43.
                                    decCanMro = 0
                                    decImpMro = 0
                                    intNotas = Val(Mid(strLinea, 27, 1))
                                    strNumMro = Mid(strLinea, 91, 4)
                                    strNomCor = Mid(strLinea, 30, 6)
                                    strNomLar = ""
                                    strClasif = Mid(strLinea, 43, 1)

                                    ' bolBanReg0 is True only around the department and hour calls
                                    ' made for a type 0 line.
                                    bolBanReg0 = True

                                    ' Comparing a String with Nothing by = is true for an empty
                                    ' string. So a line ending before column 91 gives department
                                    ' "0000" instead of an empty key.
                                    If strNumMro = Nothing Then
                                        strNumMro = "0000"
                                    End If

                                    ' The department key is the four-character number followed by
                                    ' strAaaammdd.
                                    strMroFecha = strNumMro & strAaaammdd

                                    Alta_Mro()
                                    Grabar_VentaMro()

                                    bolBanReg0 = False

                                    bolBanReg0 = True

                                    ' The hour is in columns 5 to 6, and the per-location key
                                    ' appends the location digit. For example, hour "14" at
                                    ' location 2 gives "14" & strAaaammdd & "2". Amount and units
                                    ' are zeroed for these writes.
                                    strHora = Mid(strLinea, 5, 2)
                                    strHoraFec = strHora & strAaaammdd
                                    strHorFecLoc = strHora & strAaaammdd & intLoc.ToString

                                    decImpHor = 0
                                    decUniHor = 0
                                    Grabar_VentaHora()
                                    Grabar_VentaHoraLoc()

                                    bolBanReg0 = False

                                End If
                            End If
                        Catch ex As Exception
                        End Try

                    Else
                        Try
                            If Mid(strLinea, 9, 1) = "1" Then
                                ' Type 1 lines are ignored when column 122 is "f", column 45 is
                                ' "m", or column 32 or 33 is "0".
                                If Mid(strLinea, 122, 1) = "f" Then
                                Else
                                    If Mid(strLinea, 45, 1) = "m" Then
                                    Else
                                        If Mid(strLinea, 32, 1) = "0" Then

                                        Else
                                            If Mid(strLinea, 33, 1) = "0" Then

                                            Else
                                                ' A "9" in column 31 marks a payment line. Any other
                                                ' value is an item line, whose columns 31 to 35 hold
                                                ' the PLU number.
                                                If Mid(strLinea, 31, 1) = "9" Then


                                                    ' Payment lines with "V" in column 30 are ignored
                                                    ' entirely.
                                                    If Mid(strLinea, 30, 1) = "V" Then
                                                    Else

                                                        ' The payment code from column 32 indexes decPagImp
                                                        ' and intPagNum directly. The Select below sends
                                                        ' codes 1, 2 and 4 to their own totals and every
                                                        ' other code to the decOtr and decOtro sums.
                                                        intK = Val(Mid(strLinea, 32, 1))

                                                        decPagImp(intK) += CDec(Val(Mid(strLinea, 70, 8)))

                                                        intPagNum(intK) += 1


                                                        ' These are zeroed so that the department write for
                                                        ' a code 2 payment carries no quantity or item
                                                        ' amount.
                                                        decCanMro = 0
                                                        decImpMro = 0
                                                        decProMro = 0
                                                        strNumMro = Mid(strLinea, 91, 4)
                                                        If strNumMro = Nothing Then
                                                            strNumMro = "0000"
                                                        End If

                                                        strMroFecha = strNumMro & strAaaammdd

                                                        Select Case intK
                                                            Case 1

                                                                decEfeImp(intLoc) += CDec(Val(Mid(strLinea, 70, 8)))
                                                                decEfec += CDec(Val(Mid(strLinea, 70, 8)))
                                                                intEfeNum(intLoc) += 1
                                                                intEfecNum += 1


                                                            Case 2

                                                                decTarjImp(intLoc) += CDec(Val(Mid(strLinea, 70, 8)))
                                                                decTarj += CDec(Val(Mid(strLinea, 70, 8)))
                                                                decTarjTot += CDec(Val(Mid(strLinea, 70, 8)))
                                                                decTarImpMro = Val(Mid(strLinea, 70, 8))

                                                                intTarNum(intLoc) += 1
                                                                intTarjNum += 1
                                                                decProMro = 0
                                                                ' When column 67 holds a decimal point, the eight
                                                                ' characters at columns 62 to 69 are read as a
                                                                ' second amount: "00012.30" gives 12.3. A nonzero
                                                                ' value is added to decProImp, counted, and kept in
                                                                ' decProMro for the department write below.
                                                                If Mid(strLinea, 67, 1) = "." Then
                                                                    decProMro = Val(Mid(strLinea, 62, 8))
                                                                    If decProMro <> 0 Then
                                                                        decProImp(intLoc) += CDec(Val(Mid(strLinea, 62, 8)))
                                                                        decProImpTot += CDec(Val(Mid(strLinea, 62, 8)))
                                                                        intProNum(intLoc) += 1
                                                                        intPropNum += 1
                                                                    End If
                                                                End If

                                                            Case 4
                                                                decAjuImp(intLoc) += CDec(Val(Mid(strLinea, 70, 8)))
                                                                decAjuImpTot += CDec(Val(Mid(strLinea, 70, 8)))
                                                                intAjuReg(intLoc) += 1
                                                                intAjuRegTot += 1

                                                            Case Else
                                                                decOtrImp(intLoc) += CDec(Val(Mid(strLinea, 70, 8)))
                                                                intOtrNum(intLoc) += 1
                                                                decOtro += CDec(Val(Mid(strLinea, 70, 8)))
                                                                intOtroNum += 1

                                                        End Select

                                                        ' Only code 2 payments write a department record.
                                                        ' That write uses the key built above, decTarImpMro
                                                        ' and decProMro.
                                                        If intK = 2 Then
                                                            Alta_Mro()
                                                            Grabar_VentaMro()
                                                            intK = 1
                                                        End If

                                                    End If
                                                Else

                                                    ' For an item line, strNcoPlu takes the eight
                                                    ' characters at columns 37 to 44 and strLoc takes
                                                    ' the raw location character from column 111.
                                                    strNumPlu = Mid(strLinea, 31, 5)
                                                    strNcoPlu = Mid(strLinea, 37, 8)
                                                    strLoc = Mid(strLinea, 111, 1)

                                                    ' A "V" in column 30 marks a cancelled item. Its
                                                    ' amount and quantity go to the cancellation totals
                                                    ' instead of decImpTot and decTot1, and bolCanc is
                                                    ' True during the writes that follow.
                                                    If Mid(strLinea, 30, 1) = "V" Then
                                                        bolCanc = True
                                                        decCanImpTot += CDec(Val(Mid(strLinea, 70, 8)))
                                                        intCanRegTot += 1
                                                        decCanImp(intLoc) += CDec(Val(Mid(strLinea, 70, 8)))
                                                        intCanReg(intLoc) += 1
                                                        ' If column 66 holds a decimal point, columns 61 to
                                                        ' 68 are a fractional quantity: "00001.50" gives
                                                        ' 1.5. Otherwise the single digit in column 29 is
                                                        ' the unit count, so "3" gives 3.
                                                        If Mid(strLinea, 66, 1) = "." Then
                                                            decCanUniTot += CDec(Val(Mid(strLinea, 61, 8)))
                                                            decCanUni(intLoc) += CDec(Val(Mid(strLinea, 61, 8)))

                                                            decCanPluCanc = Val(Mid(strLinea, 61, 8))
                                                            decCanMroCanc = Val(Mid(strLinea, 61, 8))
                                                        Else
                                                            decCanUniTot += CInt(Val(Mid(strLinea, 29, 1)))
                                                            decCanUni(intLoc) += CInt(Val(Mid(strLinea, 29, 1)))

                                                            decCanPluCanc = Val(Mid(strLinea, 29, 1))
                                                            decCanMroCanc = Val(Mid(strLinea, 29, 1))
                                                        End If
                                                        decImpPluCanc = Val(Mid(strLinea, 70, 8))
                                                        decImpMroCanc = Val(Mid(strLinea, 70, 8))
                                                        Asignar_nombreCompleto()

                                                        Alta_plu()
                                                        Alta_pluLoc()

                                                        ' The PLU keys are set only after Alta_plu and
                                                        ' Alta_pluLoc, right before their Grabar_ calls. One
                                                        ' key is PLU & date; the other adds the location
                                                        ' digit.
                                                        strPluFecha = strNumPlu & strAaaammdd
                                                        strPluFechaLoc = strNumPlu & strAaaammdd & intLoc.ToString
                                                        Grabar_VentaPlu()
                                                        Grabar_VentaPluLoc()

                                                        strNumMro = Mid(strLinea, 91, 4)
                                                        If strNumMro = Nothing Then
                                                            strNumMro = "0000"
                                                        End If
                                                        ' The cancellation department write uses blank names
                                                        ' and classification "0".
                                                        strNomCor = ""
                                                        strNomLar = ""
                                                        strClasif = "0"
                                                        strMroFecha = strNumMro & strAaaammdd
                                                        Alta_Mro()
                                                        Grabar_VentaMro()

                                                    Else
                                                        bolCanc = False
                                                        ' decTot1 sums item sale amounts and is the value
                                                        ' decTot0 is subtracted from after the loop.
                                                        decImpTot += CDec(Val(Mid(strLinea, 70, 8)))
                                                        decTot1 += CDec(Val(Mid(strLinea, 70, 8)))
                                                        decImp(intLoc) += CDec(Val(Mid(strLinea, 70, 8)))

                                                        ' Uses the same quantity rule as cancellations. The
                                                        ' one value is copied into every field the PLU,
                                                        ' department, type, hour and department-PLU steps
                                                        ' use.
                                                        If Mid(strLinea, 66, 1) = "." Then
                                                            decUniTot += CDec(Val(Mid(strLinea, 61, 8)))
                                                            decUni(intLoc) += CDec(Val(Mid(strLinea, 61, 8)))
                                                            decCanPlu = Val(Mid(strLinea, 61, 8))
                                                            decCanMro = Val(Mid(strLinea, 61, 8))
                                                            decUniTip = Val(Mid(strLinea, 61, 8))
                                                            decCanMroPluFec = Val(Mid(strLinea, 61, 8))
                                                            decUniHor = Val(Mid(strLinea, 61, 8))
                                                            decCanHorPluFec = Val(Mid(strLinea, 61, 8))
                                                        Else
                                                            decUniTot += CInt(Val(Mid(strLinea, 29, 1)))
                                                            decUni(intLoc) += CDec(Val(Mid(strLinea, 29, 1)))
                                                            strTemp1 = decUni(intLoc)
                                                            decCanPlu = Val(Mid(strLinea, 29, 1))
                                                            decCanMro = Val(Mid(strLinea, 29, 1))
                                                            decUniTip = Val(Mid(strLinea, 29, 1))
                                                            decCanMroPluFec = Val(Mid(strLinea, 29, 1))
                                                            decUniHor = Val(Mid(strLinea, 29, 1))
                                                            decCanHorPluFec = Val(Mid(strLinea, 29, 1))
                                                        End If

                                                        decImpPlu = Val(Mid(strLinea, 70, 8))
                                                        decImpMro = Val(Mid(strLinea, 70, 8))
                                                        decImpMroPluFec = Val(Mid(strLinea, 70, 8))
                                                        Asignar_nombreCompleto()
                                                        Alta_plu()
                                                        Alta_pluLoc()
                                                        strPluFecha = strNumPlu & strAaaammdd
                                                        strPluFechaLoc = strNumPlu & strAaaammdd & intLoc.ToString
                                                        Grabar_VentaPlu()
                                                        Grabar_VentaPluLoc()

                                                        ' The department number comes from columns 95 to 98
                                                        ' when the tenth character of modVecPrm is "1",
                                                        ' otherwise from columns 91 to 94.
                                                        If Mid(modVecPrm, 10, 1) = "1" Then
                                                            strNumMro = Mid(strLinea, 95, 4)
                                                        Else
                                                            strNumMro = Mid(strLinea, 91, 4)
                                                        End If
                                                        If strNumMro = Nothing Then
                                                            strNumMro = "0000"
                                                        End If
                                                        strNomCor = ""
                                                        strNomLar = ""
                                                        strClasif = "0"
                                                        strMroFecha = strNumMro & strAaaammdd
                                                        Alta_pluMro()
                                                        Alta_Mro()
                                                        Grabar_VentaMro()

                                                        ' strClave is shared. It holds department & PLU &
                                                        ' date here and is overwritten with hour & PLU &
                                                        ' date before Grabar_VentaHorPluFec, so each value
                                                        ' must be set right before its call.
                                                        strClave = strNumMro & strNumPlu & strAaaammdd
                                                        Grabar_VentaMroPluFec()

                                                        ' Column 31 equal to "9" was routed to the payment
                                                        ' branch, so intSup is 0 to 8 here, matching the
                                                        ' supercategory codes 1 to 8. A 0 has no flag in
                                                        ' modVecPrm and goes to type 3, as in Tipo_plu.
                                                        intSup = Val(Mid(strLinea, 31, 1))
                                                        ' strTip is the modVecPrm character at the
                                                        ' supercategory digit, so digit 3 reads the third
                                                        ' character. Define_intTip runs next, and intTip
                                                        ' then indexes the type arrays below.
                                                        If intSup >= 1 Then
                                                            strTip = Mid(modVecPrm, intSup, 1)
                                                        Else
                                                            strTip = ""
                                                        End If
                                                        Define_intTip()
                                                        ' Sales and units add up per type and per location
                                                        ' and type. The IVA and PLU counters at the same
                                                        ' indices are set to zero on every item line rather
                                                        ' than summed.
                                                        decVtaTip(intTip) += CDec(Val(Mid(strLinea, 70, 8)))
                                                        decIvaTip(intTip) = 0
                                                        decPluTip(intTip) += decUniTip
                                                        intPluDifTip(intTip) = 0
                                                        intPluTotTip(intTip) = 0

                                                        decVtaLocTip(intLoc, intTip) += CDec(Val(Mid(strLinea, 70, 8)))
                                                        decIvaLocTip(intLoc, intTip) = 0
                                                        decPluLocTip(intLoc, intTip) += decUniTip
                                                        intPluDifLocTip(intLoc, intTip) = 0
                                                        intPluTotLocTip(intLoc, intTip) = 0

                                                        decImpMroPluFec = Val(Mid(strLinea, 70, 8))

                                                        ' The hour keys are built as for type 0 lines, but
                                                        ' here decImpHor carries the line's amount and
                                                        ' decUniHor holds the quantity set above.
                                                        strHora = Mid(strLinea, 5, 2)
                                                        strHoraFec = strHora & strAaaammdd
                                                        strHorFecLoc = strHora & strAaaammdd & intLoc.ToString
                                                        decImpHor = Val(Mid(strLinea, 70, 8))
                                                        Grabar_VentaHora()
                                                        Grabar_VentaHoraLoc()
                                                        decImpHorPluFec = Val(Mid(strLinea, 70, 8))
                                                        strClave = strHora & strNumPlu & strAaaammdd
                                                        Grabar_VentaHorPluFec()

                                                    End If

                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        Catch ex As Exception
                        End Try

                    End If
                End If
            Loop
            ' decAbie is item sales minus type 0 amounts: 150 in item lines and 140 in type 0
            ' amounts gives 10.
            decAbie = decTot1 - decTot0
            ' After all lines are read, change from type 0 lines is added to the code 1 payment
            ' totals. This happens overall here and per location 1 to 9 in the loop.
            decEfec += decCamb
            intJ = 1
            Do While intJ <= 9
                decEfeImp(intJ) = decEfeImp(intJ) + decCamImp(intJ)
                intJ = intJ + 1
            Loop
        Catch ex As Exception
            ' A failure outside the per-line Try blocks, such as the file failing to open, lands
            ' here. In that case the post-loop totals are not computed.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(1)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Counts every line of strOrder1, header included, into intMax for Parametros_ProgressBar.
    ''' Errors are swallowed, so a failed open leaves intMax at the lines counted so far, possibly
    ''' 0.
    ''' </summary>
    Private Sub Calcular_RegistrosOrder1()
        intReg = 0
        Try
            FileOpen(2, strPathTrf & "\" & strOrder1, OpenMode.Input)
            Do While Not EOF(2)
                strLineaRo = LineInput(2)
                intReg = intReg + 1
            Loop
        Catch ex As Exception
        Finally
            FileClose(2)
        End Try

        intMax = intReg


    End Sub

    ''' <summary>
    ''' Reads strPluToCsv, and a line whose first five characters give a code from 1 to 8 stores the
    ''' trimmed text of columns 7 to 18 in strSupT. Other lines are ignored, and codes that never
    ''' appear keep their earlier strSupT value. Open or read errors are shown but do not stop
    ''' Calcular_venta.
    ''' </summary>
    Private Sub Obtener_nombres_supercategorias()
        Try

            FileOpen(3, strPathTrf & "\" & strPluToCsv, OpenMode.Input)

            Do While Not EOF(3)
                strLineaNs = LineInput(3)
                intK = Val(Mid(strLineaNs, 1, 5))
                If intK >= 1 And intK <= 8 Then
                    strSupT(intK) = Mid(strLineaNs, 7, 12).Trim
                End If
                intLinea = intLinea + 1
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(3)
        End Try

    End Sub

    ''' <summary>
    ''' Call after Calcular_RegistrosOrder1 so that Maximum equals the file's line count. Step 1
    ''' matches the single PerformStep per line.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub


    ''' <summary>
    ''' Sets up PBar2 the same way, using intMaxFecha converted by CInt as its maximum, starting at
    ''' zero and stepping by one.
    ''' </summary>
    Private Sub Parametros_ProgressBar2()
        PBar2.Visible = True
        PBar2.Minimum = 0
        PBar2.Maximum = CInt(intMaxFecha)
        PBar2.Value = 0
        PBar2.Step = 1
    End Sub


End Class
