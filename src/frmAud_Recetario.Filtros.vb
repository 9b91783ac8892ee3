' Supports the recipe audit form: it filters the recipe grid, sums a basic item's cost, loads the
' type and percentage combos, and shows the recipe and basic-item pictures. Ejecuta_Filtro builds
' a DataView RowFilter from the text boxes, applies it to davCdxRec and copies it to modStrFiltro.
' Procesa_Receta and Procesa_Basico run their helper steps in a fixed order and end by loading a
' picture. The picture click handlers pass the current image and file name through module
' variables to frmMaxImg.
Imports System.Data.SqlClient
Imports System.Drawing.Image
Partial Public Class frmAud_Recetario
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "


#End Region


    Private Sub Calcula_CostoUnitarioBasico()
        Dim exc As Exception
        Dim exc2 As Exception

        cnnBDOpeCdxBas.ConnectionString = modstrcnnBDOpe
        ' The connection is opened outside the Try, so a failure to open goes to the caller
        ' without a message box.
        cnnBDOpeCdxBas.Open()

        Try
            strCdxCtoUni2 = "SELECT * FROM vwCdx WHERE aCve = @aCve"
            dapCdxCtoUni2.SelectCommand = New SqlCommand(strCdxCtoUni2, cnnBDOpeCdxBas)
            ' A blank key is sent as DBNull, so the query compares aCve to NULL, matches no rows,
            ' and decCtoBas stays 0.
            dapCdxCtoUni2.SelectCommand.Parameters.AddWithValue("@aCve", If(strClaveBas.Trim = "", CObj(DBNull.Value), CObj(strClaveBas.Trim)))
            dasCdxCtoUni2 = New DataSet()
            dapCdxCtoUni2.Fill(dasCdxCtoUni2, "tblCdxBas")
            datCdxCtoUni2 = dasCdxCtoUni2.Tables("tblCdxBas")

            If Not dasCdxCtoUni2 Is Nothing Then
                davCdxCtoUni2 = New DataView
                davCdxCtoUni2 = dasCdxCtoUni2.Tables("tblCdxBas").DefaultView

                decCtoBas = 0
                ' The default view has no filter, so its count equals the table's row count and
                ' intJ can index Rows directly.
                For intJ = 0 To davCdxCtoUni2.Count - 1

                    Try 'cada registro del dataset
                        dr2 = dasCdxCtoUni2.Tables("tblCdxBas").Rows(intJ)

                        Try
                            ' The cost adds aVol times aPan for each row. For rows (2, 3.5) and
                            ' (1, 4), decCtoBas is 7 + 4 = 11. A row whose values cannot be
                            ' multiplied, such as nulls, is skipped by the inner Catch.
                            decCtoBas = decCtoBas + dr2("aVol") * dr2("aPan")
                        Catch exc
                            'filas vacías
                        End Try

                    Catch exc2
                        MessageBox.Show(exc2.Message.ToString())
                    End Try

                Next
            End If

        Catch exc3 As Exception
            ' Err.Number and Err.Description here describe the exception caught as exc3.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxCtoUni2.Dispose()
            dasCdxCtoUni2.Dispose()
            cnnBDOpeCdxBas.Close()
            cnnBDOpeCdxBas.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Each box adds one bracketed condition, and the conditions are joined with AND. With "pan",
    ''' "A" and "3", the filter is (aDre LIKE 'pan*') AND (aGpo = 'A') AND (SUBSTRING(aSel,3,1) =
    ''' '1'). With all boxes empty the RowFilter is blank and every row shows.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        'ejecuta el filtro
        strFilNombre = "(aDre LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") _
            & ")"

        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        ' This tests whether the character at the 1-based position typed in txtSel is '1'. Val
        ' returns 0 for non-numeric text, which fails the >= 1 check below, so no selection
        ' condition is added.
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"

        'inicializar variable global
        strFiltro = ""

        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        If txtNombre.Text <> "" Then strFiltro = strFilNombre

        'busca grupo
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If

        'busca selección
        If Val(txtSel.Text) >= 1 Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If

        'aplica filtro
        davCdxRec.RowFilter = strFiltro
        'actualizar varible global de filtro
        modStrFiltro = strFiltro

    End Sub
    ''' <summary>
    ''' cmbTip index 5 exists only if the combo already holds at least six items, so Cargar_CmbTip
    ''' must have run first. cmbPorCto likewise needs Carga_Combo.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        txtGpo.Text = ""
        txtSel.Text = ""
        txtTip.Text = ""
        txtIns.Text = ""
        strClaveIns = ""
        strNomIns = ""
        strGpoSel = ""
        cmbSigno.SelectedIndex = 0
        cmbPorCto.SelectedIndex = 0
        cmbTip.SelectedIndex = 5
        chkReceta.Checked = False
    End Sub
    ''' <summary>
    ''' Carga_CmbTip is called after the Finally, so it runs even when the query fails.
    ''' </summary>
    Private Sub Cargar_CmbTip()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            'carga tabla de tipos disponibles
            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDOpe)
            dasTip = New DataSet()
            dapTip.Fill(dasTip, "tblTip")
            datTip = dasTip.Tables("tblTip")
            If Not dasTip Is Nothing Then
                davTip = New DataView
                davTip = dasTip.Tables("tblTip").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Error", _
           MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        Carga_CmbTip()

    End Sub
    Private Sub Carga_CmbTip()

        Dim exc As Exception

        cmbTip.Items.Clear()
        ' A row whose ades value cannot be added is skipped silently.
        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables("tblTip").Rows(intI)
                cmbTip.Items.Add(dr1("ades"))
            Catch exc
            End Try
        Next
        cmbTip.Items.Add("Todos")

    End Sub
    Private Sub Carga_Combo()

        ' The items are the strings "0" through "99", so an item's index equals its number.
        For intI = 0 To 99
            cmbPorCto.Items.Add(intI.ToString())
        Next

    End Sub
    Private Sub Exhibe_ImagenRec()

        Try
            ' The previous image is disposed before loading the next one, because an image from
            ' Image.FromFile keeps its file locked.
            If Not IsNothing(imgImagenRec) Then
                picRec.Hide()
                imgImagenRec.Dispose()
            End If
            ' The path is the first two characters of the current directory (for example "C:"),
            ' then modPathRecetas, a backslash and the file name. If loading fails, the error is
            ' swallowed and picRec stays hidden.
            imgImagenRec = FromFile(Mid(CurDir, 1, 2) & modPathRecetas & "\" & strNomJpgRec)
            picRec.Image = imgImagenRec
            picRec.Show()
        Catch exc As Exception
        End Try

    End Sub
    ''' <summary>
    ''' This hides the picture and releases its file without loading another one.
    ''' </summary>
    Private Sub Dispose_ImagenRec()

        Try
            If Not IsNothing(imgImagenRec) Then
                picRec.Hide()
                imgImagenRec.Dispose()
            End If
        Catch exc As Exception
        End Try

    End Sub
    ''' <summary>
    ''' The recipe key is assigned first and the JPG is shown last.
    ''' </summary>
    Private Sub Procesa_Receta()

        'obtener clave de receta 
        Asigna_strClaveRec()
        'consulta datos de receta y calcula costos
        Exhibe_cdx()
        'calcula costos basicos
        Calcular_CostoBasicos2()
        'calcula extension de grid
        Calcular_ExtensionGrid()
        'Exhibe imagen jpg
        Exhibe_ImagenRec()

    End Sub
    Private Sub Exhibe_ImagenBas()

        Try
            If Not IsNothing(imgImagenBas) Then
                picBas.Hide()
                imgImagenBas.Dispose()
            End If
            imgImagenBas = FromFile(Mid(CurDir, 1, 2) & modPathRecetas & "\" & strNomJpgBas)
            picBas.Image = imgImagenBas
            picBas.Show()
        Catch exc As Exception
        End Try

    End Sub
    Private Sub Dispose_ImagenBas()

        Try
            If Not IsNothing(imgImagenBas) Then
                picBas.Hide()
                imgImagenBas.Dispose()
            End If
        Catch exc As Exception
        End Try

    End Sub
    Private Sub Procesa_Basico()

        'obtener clave de insumo 
        Asigna_strClaveBas()
        ' bolInsPrd chooses between the input query and the basic-recipe query before the grid
        ' extension and the picture.
        If bolInsPrd = True Then
            'consulta datos de insumo y calcula costos
            Exhibe_Insumos()
        Else
            'consulta datos de receta y calcula costos
            Exhibe_cdxBas()

        End If
        'calcula extension de grid
        Calcular_ExtensionGrid2()
        'Exhibe imagen jpg
        Exhibe_ImagenBas()

    End Sub
    ''' <summary>
    ''' A blank value becomes the bare word NULL. Otherwise single quotes are doubled and the
    ''' trimmed text is quoted, so "O'Brien " becomes 'O''Brien'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"

    End Function
    Private Sub picBas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBas.Click


        ' The form receives the same Image object the picture box shows, not a copy.
        modImagen = picBas.Image
        modstrImagen = strNomJpgBas

        frmMaxImg.ShowDialog()

    End Sub
    Private Sub picRec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRec.Click

        modImagen = picRec.Image
        modstrImagen = strNomJpgRec
        frmMaxImg.ShowDialog()

    End Sub
End Class
