' Supports a form that reports accumulated sales. It reads waiter records from the AnvMro table
' and scans the fixed-width item file strPluToCsv under strPathTrf for item names, category titles
' and per-menu-type item counts. It also scans the binary POS-B file for a waiter's name, counts
' distinct items with COUNT queries, resets the accumulators, and reads the date span of
' AnvVtaTot. The routines take no parameters and return nothing. Callers set form fields first
' (strNumMro, strNumPlu, strAnv, strDatos), and results land in other fields (strNomLar,
' strNomPlu, intPluDif, the arrays).
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmAud_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' cnnBDAnvPlu runs the statements built by Actualiza_datos2; cnnBDAnvFec is opened, closed and
    ''' disposed within Limite_Fechas.
    ''' </summary>
    Dim cnnBDAnvPlu As SqlClient.SqlConnection
    Dim cnnBDAnvFec As SqlClient.SqlConnection
    ''' <summary>
    ''' Shared by Calcular_PlusVendidos and Limite_Fechas; each use creates a new command and
    ''' disposes it in a Finally block.
    ''' </summary>
    Dim cmdAnv As SqlClient.SqlCommand 'Variable para ejecutar acciones en la BD

    Dim intJ As Integer

    ''' <summary>
    ''' Incremented by every file scan. Only Calcular_MenuTipo resets it, and it uses the value 0 to
    ''' skip the file's first line.
    ''' </summary>
    Dim intLinea As Integer 'Contador de lineas Plu_Ts
    ''' <summary>
    ''' Holds 1, 2 or 3; Define_strTip turns it into "A", "B" or "O", and Define_intTip sets it from
    ''' a digit code.
    ''' </summary>
    Dim intTip As Integer 'Tipo de Menu: 1 A, 2 B, 3 O
    Dim intClientes, intCuentas, intNotas, decVtaPlu, intCancReg As Integer 'Contadores determinados
    Dim intAjusReg, intPluDif As Integer 'Contadores determinados
    Dim intSup As Integer 'Número de menu superior retornado en la consulta
    ''' <summary>
    ''' This array and the per-locality arrays below are read with indexes 1 to 9, one slot per
    ''' locality key "1".."9".
    ''' </summary>
    Dim intPluLoc() As Integer
    Dim intCanReg() As Integer
    Dim intAjuReg() As Integer
    Dim intCue() As Integer
    Dim intNot() As Integer
    Dim intPer() As Integer
    Dim intEfecNum As Integer
    Dim intTarjNum As Integer
    Dim intPropNum As Integer
    Dim intOtroNum As Integer
    Dim intEfeNum() As Integer
    Dim intTarNum() As Integer
    Dim intProNum() As Integer
    Dim intOtrNum() As Integer
    Dim intPluDifTip() As Integer
    Dim intPluTotTip() As Integer
    Dim intPluTip() As Integer
    Dim intMenTip() As Integer
    ''' <summary>
    ''' The two-dimensional accumulators are indexed as (locality 1..9, menu type 1..3), matching
    ''' the loops in Inicia_camposCalcular.
    ''' </summary>
    Dim intPluDifLocTip(,) As Integer
    Dim intPluTotLocTip(,) As Integer
    Dim intPluLocTip(,) As Integer
    Dim strLoc As String 'Clave de la localidad
    Dim strNumPlu As String 'Plu de comensales
    Dim strNomPlu As String 'Nombre del Plu Comensales
    Dim strPluX As String 'Plu de linea POS.ts
    Dim strLineaAsc As String 'Para almacenar una linea del archivo de datos Asc
    Dim strLineamenTip As String 'Para almacenar una linea del archivo de datos Asc
    Dim strFolioDe, strFolioA, strFolioSt As String
    Dim strTip As String 'Para recibir el caracter de tipo de consumo del areglo de términos
    ''' <summary>
    ''' Only indexes 1 to 8 are cleared in Inicia_camposCalcular.
    ''' </summary>
    Dim strSupT() As String 'Areglo para guardar la pre ultima subclave de un super o categoria segun el caso

    Dim decPropImp As Decimal '   0*TPR
    Dim decCancImp, decCancPlu As Decimal '   1*TCA
    Dim decVtaImp As Decimal '   3*TBN
    Dim decIvaImp As Decimal '   5*TIV
    Dim decPagos As Decimal
    Dim decImp(), decUni(), decCanImp(), decCanUni(), decIva(), decPagImp(), decAbi(), decAjuImp(), decProImp(), decCamImp() As Decimal
    Dim decEfeImp(), decTarjImp(), decOtrImp() As Decimal
    Dim decEfec As Decimal
    Dim decTarjTot As Decimal
    Dim decOtro As Decimal
    Dim decCamb As Decimal
    Dim decVtaTip(), decIvaTip(), decPluTip() As Decimal
    Dim decVtaLocTip(,), decIvaLocTip(,), decPluLocTip(,) As Decimal
    Dim decImpTot As Decimal
    Dim decTot0, decTot1 As Decimal
    Dim decAbie As Decimal
    Dim strMro, strNumMro, strNomLar, strNomCor, strClasif As String 'Datos del mesero
    Dim intPluDifMro As Integer

    'Para recuperar el nombre largo del mesero desde el archivo de POS-B que viene en los datos
    Dim strRegistro As String
    Dim strNum As String
    Dim strRcd As String
    Dim strNomCorR As String
    Dim strClasifR As String
    Dim datFecha1 As DateTime 'Fecha inicial de la venta acumulada
    Dim datFecha2 As DateTime 'Fecha final de la venta acumulada
    ''' <summary>
    ''' Indexed by the item key itself: the Sup arrays by one-digit keys, Cat by two-digit keys and
    ''' Sub by three-digit keys. Carga_TitulosCategorias fills them and Inicia_camposCalcular clears
    ''' them up to 9, 99 and 999.
    ''' </summary>
    Dim strNomSup(), strNomCat(), strNomSub() As String
    Dim strNcoSup(), strNcoCat(), strNcoSub() As String
    Dim intDias As Integer

    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents lblNumLoc As System.Windows.Forms.Label
    Friend WithEvents lblNomLoc As System.Windows.Forms.Label
    Friend WithEvents lblTitLoc As System.Windows.Forms.Label
    Friend WithEvents lblFec1 As System.Windows.Forms.Label
    Friend WithEvents lblFec2 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label

    ''' <summary>
    ''' Looks up waiter strNumMro in AnvMro, using "0000" when none is set. It fills strNomLar,
    ''' strNomCor and strClasif from columns 1, 2 and 3, and sets bolExisteRegistro only when a row
    ''' was read.
    ''' </summary>
    Private Sub Leer_Mro()
        bolExisteRegistro = False
        Try
            If strNumMro = Nothing Then
                strNumMro = "0000"
            End If
            strMro = "SELECT * FROM AnvMro WHERE " & _
            "AnvMro_Num = " & PreparaStr(strNumMro)
            ' Runs on the shared reader field darDatos, which the Finally block closes, so no
            ' other reader can be open on cnnBDAnv at the same time.
            cmdDatos = New SqlClient.SqlCommand(strMro, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                If darDatos.Read() Then
                    bolExisteRegistro = True
                    Try
                        ' GetString throws on a NULL or non-string column, so each field falls
                        ' back to a default instead of aborting the lookup.
                        strNomLar = darDatos.GetString(1)
                    Catch ex As Exception
                        strNomLar = ""
                    End Try
                    Try
                        strNomCor = darDatos.GetString(2)
                    Catch ex As Exception
                        strNomCor = ""
                    End Try
                    Try
                        strClasif = darDatos.GetString(3)
                    Catch ex As Exception
                        strClasif = "0"
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as Leer_Mro, but the class goes to strClasifR and a blank long name is replaced
    ''' by the short name. The existence flag is set only after all fields are filled.
    ''' </summary>
    Private Sub Leer_NomMro()
        bolExisteRegistro = False
        Try
            If strNumMro = Nothing Then
                strNumMro = "0000"
            End If
            strMro = "SELECT * FROM AnvMro WHERE " & _
            "AnvMro_Num = " & PreparaStr(strNumMro)
            cmdDatos = New SqlClient.SqlCommand(strMro, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                If darDatos.Read() Then
                    Try
                        strNomLar = darDatos.GetString(1)
                    Catch ex As Exception
                        strNomLar = ""
                    End Try
                    Try
                        strNomCor = darDatos.GetString(2)
                    Catch ex As Exception
                        strNomCor = ""
                    End Try
                    Try
                        strClasifR = darDatos.GetString(3)
                    Catch ex As Exception
                        strClasifR = "0"
                    End Try
                    If strNomLar = "" Then
                        strNomLar = strNomCor
                    End If
                    bolExisteRegistro = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The file is fixed-width: columns 1-5 hold the item key and columns 20-43 the name. The key
    ''' is compared untrimmed, so strNumPlu must match all 5 characters as stored. If no line
    ''' matches with a non-blank name, strNomPlu is left blank.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        Try
            ' Uses file number 5, which Carga_TitulosCategorias also uses, so the two scans must
            ' not overlap.
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            While Not EOF(5)
                strLineaAsc = LineInput(5) 'Leer toda la línea del registro en caracteres
                strPluX = Mid(strLineaAsc, 1, 5)
                If strPluX = strNumPlu Then
                    If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                        strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                        FileClose(5)
                        Exit Sub
                    End If
                End If
                ' intLinea is not reset here, so after this scan it holds the count carried over
                ' from earlier scans plus the lines read.
                intLinea = intLinea + 1
            End While
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(5)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the title arrays from the item file. The length of the trimmed key picks the level,
    ''' and the key text is converted to an integer index. For example, "3" fills strNomSup(3), "31"
    ''' fills strNomCat(31) and "312" fills strNomSub(312). Columns 20-43 give the long name and
    ''' columns 7-18 the short name; keys of four or five characters are ignored.
    ''' </summary>
    Private Sub Carga_TitulosCategorias()
        Try
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            While Not EOF(5)
                strLineaAsc = LineInput(5) 'Leer toda la línea del registro en caracteres
                strPluX = Mid(strLineaAsc, 1, 5).Trim
                Select Case Len(strPluX)
                    Case 1
                        strNomSup(strPluX) = Mid(strLineaAsc, 20, 24).Trim
                        strNcoSup(strPluX) = Mid(strLineaAsc, 7, 12).Trim
                    Case 2
                        strNomCat(strPluX) = Mid(strLineaAsc, 20, 24).Trim
                        strNcoCat(strPluX) = Mid(strLineaAsc, 7, 12).Trim
                    Case 3
                        strNomSub(strPluX) = Mid(strLineaAsc, 20, 24).Trim
                        strNcoSub(strPluX) = Mid(strLineaAsc, 7, 12).Trim
                End Select
                intLinea = intLinea + 1
            End While
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(5)
        End Try
    End Sub
    ''' <summary>
    ''' Scans POS-B for a record starting with "19" whose type field at offset 18 is "0002" and
    ''' whose number at offset 2 equals strNumMro, compared untrimmed. Offsets are zero-based.
    ''' Errors are ignored silently and leave strNomLar blank.
    ''' </summary>
    Private Sub Leer_NombreMesero()
        strNomLar = ""
        Try
            FileOpen(7, strPathTrf & "\POS-B", OpenMode.Binary)
            While Not EOF(7)
                ' In binary mode FileGet into a String reads as many characters as strRegistro
                ' currently holds, so the record length follows whatever strRegistro contains on
                ' entry.
                FileGet(7, strRegistro)
                If strRegistro.Substring(0, 2) = "19" Then
                    strRcd = strRegistro.Substring(18, 4).ToString
                    If strRcd = "0002" Then
                        strNum = strRegistro.Substring(2, 4).ToString
                        If strNum = strNumMro Then
                            strNomLar = strRegistro.Substring(22, 24).ToString 'Esta variable se llena primero por lo que un nombre vacío da pie a asignarle la clave
                            strNomCorR = strRegistro.Substring(46, 12).ToString
                            Exit While
                        End If
                    End If
                End If
            End While
            FileClose(7)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Counts item lines per menu type into intMenTip(1..3). A line counts only if it has a
    ''' five-character key whose first digit is not 9 and whose second and third digits are not 0.
    ''' Columns 106-107 must not read "-1" or "-2", and column 7 must not be "&amp;".
    ''' </summary>
    Private Sub Calcular_MenuTipo()
        For intI = 1 To 3
            intMenTip(intI) = 0
        Next
        intLinea = 0
        Try
            ' File number 6 keeps this scan independent of the routines that use file 5.
            FileOpen(6, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            While Not EOF(6)
                strLineamenTip = LineInput(6) 'Leer toda la línea del registro en caracteres
                If intLinea > 0 Then
                    strPluX = Mid(strLineamenTip, 1, 5).Trim
                    If Len(strPluX) = 5 Then
                        If Mid(strPluX, 1, 1) <> "9" Then
                            If Mid(strPluX, 2, 1) <> "0" Then
                                If Mid(strPluX, 3, 1) <> "0" Then
                                    If Mid(strLineamenTip, 106, 2) <> "-1" Then
                                        If Mid(strLineamenTip, 106, 2) <> "-2" Then
                                            If Mid(strLineamenTip, 7, 1) <> "&" Then
                                                ' The first digit is the super key and selects a
                                                ' character of modVecPrm. For example, key "31245"
                                                ' uses character 3; if that is "1", Define_intTip
                                                ' gives 2 and intMenTip(2) is incremented. intTip is
                                                ' left holding the last counted line's type.
                                                intSup = Val(Mid(strPluX, 1, 1))
                                                If intSup <> 0 Then
                                                    strTip = Mid(modVecPrm, intSup, 1)
                                                    Define_intTip()
                                                    intMenTip(intTip) = intMenTip(intTip) + 1
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                intLinea = intLinea + 1
            End While
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(6)
        End Try
    End Sub
    ''' <summary>
    ''' Prepares text for SQL. A blank value returns the literal NULL, and any other value loses its
    ''' single quotes and is trimmed, so " O'Neil " becomes "ONeil".
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            Return Replace(strValor, Chr(39), "").Trim
        End If
    End Function
    ''' <summary>
    ''' Executes whatever strDatos holds on cnnBDAnvPlu; the caller sets strDatos and opens that
    ''' connection first.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDAnvPlu)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds three sets of counts through Calcular_PlusVendidos: one overall count, one per
    ''' locality 1 to 9, and one per menu type A, B and O. The loops run on the form fields intJ and
    ''' intTip, which end at 10 and 4.
    ''' </summary>
    Private Sub Calcular_PlusVendidosTotal()
        'Plus vendidos en total, por localidad y por tipo de menu
        strAnv = "SELECT COUNT(AnvPlu_Plu) FROM AnvPlu"
        Calcular_PlusVendidos()
        intPluDifTot = intPluDif
        For intJ = 1 To 9
            strLoc = intJ.ToString
            strAnv = "SELECT COUNT(AnvPluLoc_Plu) FROM AnvPluLoc WHERE " & _
            "AnvPluLoc_Loc = " & PreparaStr(strLoc)
            Calcular_PlusVendidos()
            intPluLoc(intJ) = intPluDif
        Next
        For intTip = 1 To 3
            Define_strTip()
            strAnv = "SELECT COUNT(AnvPlu_Plu) FROM AnvPlu WHERE " & _
            "AnvPlu_Tip = " & PreparaStr(strTip)
            Calcular_PlusVendidos()
            intPluTip(intTip) = intPluDif
        Next
    End Sub
    ''' <summary>
    ''' The waiter key defaults to "0000", the same default the lookups use, so the query always has
    ''' a value.
    ''' </summary>
    Private Sub Calcular_PlusVendidosMro()

        'Plus vendidos por mesero
        If strNumMro = Nothing Then
            strNumMro = "0000"
        End If
        strAnv = "SELECT COUNT(AnvPluMro_Plu) FROM AnvPluMro WHERE " & _
        "AnvPluMro_Mro = " & PreparaStr(strNumMro)
        Calcular_PlusVendidos()
        intPluDifMro = intPluDif
    End Sub
    ''' <summary>
    ''' Runs the COUNT query in strAnv and stores the scalar in intPluDif. If the query fails,
    ''' intPluDif keeps its previous value, so the callers copy the earlier count.
    ''' </summary>
    Private Sub Calcular_PlusVendidos()
        Try
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            ' Option Strict Off lets the Object returned by ExecuteScalar convert implicitly to
            ' Integer.
            intPluDif = cmdAnv.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdAnv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Resets all accumulators before a calculation. Assigning Nothing to a numeric field sets it
    ''' to zero, and the folio fields restart at "0", "0" and "1".
    ''' </summary>
    Private Sub Inicia_camposCalcular()
        intLinea = 0
        decVtaImp = Nothing : decVtaPlu = Nothing : intPluDif = Nothing
        decCancImp = Nothing : decCancPlu = Nothing : intCancReg = Nothing
        decIvaImp = Nothing : intAjusReg = Nothing : decPropImp = Nothing 'Determinado
        intCuentas = Nothing : intNotas = Nothing : intClientes = Nothing 'Determinado
        decAbie = Nothing
        decEfec = Nothing : intEfecNum = Nothing
        decTarj = Nothing : decTarjTot = Nothing : intTarjNum = Nothing : intPropNum = Nothing : decOtro = Nothing : intOtroNum = Nothing
        decPagos = Nothing
        strFolioDe = "0" : strFolioA = "0" : strFolioSt = "1"
        intPerTot = Nothing : intCueTot = Nothing : intNotTot = Nothing
        decIvaTot = Nothing : decImpTot = Nothing : decImpTotA = Nothing : decUniTot = Nothing 'Determinado
        decAjuImpTot = Nothing : intAjuRegTot = Nothing
        decProImpTot = Nothing
        decCanImpTot = Nothing : intCanRegTot = Nothing : decCanUniTot = Nothing
        decTot0 = Nothing : decTot1 = Nothing
        decCamb = Nothing
        For intI = 1 To 8 'Limpia las subclaves de super o categoria
            strSupT(intI) = ""
        Next
        For intI = 1 To 9 'Restablece los acumulados por localidad en cero
            decImp(intI) = Nothing : decUni(intI) = Nothing : intPluLoc(intI) = Nothing
            decCanImp(intI) = Nothing : decCanUni(intI) = Nothing : intCanReg(intI) = Nothing
            decIva(intI) = Nothing : decPagImp(intI) = Nothing : decAjuImp(intI) = Nothing : intAjuReg(intI) = Nothing : decProImp(intI) = Nothing
            'Determinado
            intCue(intI) = Nothing : intNot(intI) = Nothing : intPer(intI) = Nothing : decAbi(intI) = Nothing
            decEfeImp(intI) = Nothing : intEfeNum(intI) = Nothing : decTarjImp(intI) = Nothing : intTarNum(intI) = Nothing : intProNum(intI) = Nothing : decOtrImp(intI) = Nothing : intOtrNum(intI) = Nothing
            decCamImp(intI) = Nothing
        Next
        For intI = 1 To 3 'Restablece los acumulados del menu Tipo en cero
            decVtaTip(intI) = Nothing : decIvaTip(intI) = Nothing : decPluTip(intI) = Nothing : intPluDifTip(intI) = Nothing
            intPluTotTip(intI) = Nothing : intPluTip(intI) = Nothing
        Next
        ' strNomSup and strNcoSup are cleared for indexes 1 to 9 on every pass of the inner loop.
        For intI = 1 To 9
            For intJ = 1 To 3
                decVtaLocTip(intI, intJ) = Nothing : decIvaLocTip(intI, intJ) = Nothing
                decPluLocTip(intI, intJ) = Nothing
                intPluDifLocTip(intI, intJ) = Nothing
                intPluTotLocTip(intI, intJ) = Nothing
                intPluLocTip(intI, intJ) = Nothing
                strNomSup(intI) = ""
                strNcoSup(intI) = ""
            Next
        Next
        For intI = 1 To 99
            strNomCat(intI) = ""
        Next
        For intI = 1 To 999
            strNomSub(intI) = ""
        Next
    End Sub
    ''' <summary>
    ''' Turns intTip into the letter stored in AnvPlu_Tip, so any value other than 1 or 2 counts as
    ''' "O".
    ''' </summary>
    Private Sub Define_strTip()
        Select Case intTip
            Case 1
                strTip = "A"
            Case 2
                strTip = "B"
            Case 3
                strTip = "O"
            Case Else
                strTip = "O"
        End Select
    End Sub
    ''' <summary>
    ''' Takes the digit code read from modVecPrm, not the letter that Define_strTip produces. "0"
    ''' gives 1, "1" gives 2, and anything else gives 3.
    ''' </summary>
    Private Sub Define_intTip()
        Select Case strTip
            Case "0"
                intTip = 1
            Case "1"
                intTip = 2
            Case "2"
                intTip = 3
            Case Else
                intTip = 3
        End Select
    End Sub
    ''' <summary>
    ''' Toolbar button 4 is enabled only when a locality key is set, and the locality labels are
    ''' shown only in that case.
    ''' </summary>
    Private Sub Activar_botones()
        If modClaveLoc = "" Then
            tbaPrincipal.Buttons(4).Enabled = False
        Else
            tbaPrincipal.Buttons(4).Enabled = True
            lblTitLoc.Visible = True
            lblNumLoc.Text = modClaveLoc
            lblNomLoc.Text = modNombreLoc
        End If
    End Sub
    ''' <summary>
    ''' Shows the earliest and latest AnvVtaTot dates and the number of non-null date rows on its
    ''' own connection. Each query has its own fallback, so one failure does not block the other
    ''' labels.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()

            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' On an empty table MIN returns DBNull, which cannot convert to DateTime, so the
                ' Catch shows today's date instead.
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            Finally
                cmdAnv.Dispose()
            End Try

            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            Finally
                cmdAnv.Dispose()
            End Try

            ' COUNT of the column skips NULL dates, so the label counts only rows that have a
            ' date.
            strAnv = "SELECT COUNT(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                intDias = cmdAnv.ExecuteScalar
            Catch ex As Exception
                intDias = 0
            Finally
                cmdAnv.Dispose()
            End Try

            lblFec1.Text = datFecha1.ToShortDateString
            lblFec2.Text = datFecha2.ToShortDateString
            lblDias.Text = intDias.ToString
        Catch ex As Exception
        Finally
            ' An error in opening the connection is swallowed by the outer Catch, and the labels
            ' keep their previous text.
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub

End Class
