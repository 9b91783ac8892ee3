' Shows a searchable list of subcategory rows, and the user picks one to return or prints a report
' of the current list. On load, Exhibe_grid reads the whole view once into davPlu. After that,
' every edit of txtNombre only changes davPlu.RowFilter and rebinds the grid, without querying the
' database again. Choosing a row puts its aPlu and aNol values into the shared modClave and modNol
' before the form closes. The report button passes the same filtered davPlu to frmImp.
Imports System.Data.SqlClient

Public Class frmAud_ConsultarSub

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDIxretro As New SqlClient.SqlConnection
    Dim dapPlu As New SqlClient.SqlDataAdapter
    Dim dasPlu As New DataSet
    Dim cmdPlu As New SqlClient.SqlCommand
    Dim strPlu As String
    Dim davPlu As New DataView
    Dim frmImp As New frmAud_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad
    Dim intMensaje As Integer

    ''' <summary>
    ''' modClave is cleared first, so it stays empty after the form closes unless a row was chosen.
    ''' The grid must be filled before the text box is focused, so that filtering has data to work
    ''' on.
    ''' </summary>
    Private Sub frmAud_ConsultarSub_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'exhibición del logotipo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClave = ""

        txtNombre.Text = ""

        Exhibe_grid()

        Tool_tips()

        modStrSort = ""

        txtNombre.Focus()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim button As ToolBarButton = e.Button
        ' Only toolbar positions 1 and 3 do anything. Any other button index falls through with no
        ' action.
        Select Case tbaPrincipal.Buttons.IndexOf(button)

            Case 1  'Insertar
                ' If reading the row fails, for example when no row is current, the exception is
                ' swallowed and the form stays open.
                Try
                    Asigna_campos()
                    Me.Close()
                Catch exc As Exception
                End Try

            Case 3  'reportes

                ' The report gets davPlu itself, so it shows only the rows that pass the current
                ' name filter. The security entry is recorded after the report dialog closes, and
                ' only if nothing before it threw.
                Try

                    modRep = 83
                    modDataView = davPlu
                    frmImp.ShowDialog()

                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de Subcategorias"
                    Registra_seguridad()

                Catch exc As Exception

                End Try

        End Select
    End Sub

    ''' <summary>
    ''' This handler is also wired to DoubleClick, so a double click highlights the row here and
    ''' grdPlu_DoubleClick also runs.
    ''' </summary>
    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick, grdPlu.Click

        If grdPlu.CurrentRowIndex <> -1 Then
            grdPlu.Select(grdPlu.CurrentRowIndex)
        End If

    End Sub

    Private Sub grdPlu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick

        If grdPlu.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Each keystroke re-filters the rows already loaded in memory and does not query the database.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    '*******************************************
    'PROCEDIMIENTO PARA PROCESAR EL DATA GRID   *
    '*******************************************
    Private Sub Procesa_grid()

        Ejecuta_Proceso()

        'grid
        grdPlu.DataSource = davPlu
        If grdPlu.CurrentRowIndex <> -1 Then
            grdPlu.Select(0)
        End If

    End Sub

    '*********************************************************************
    'PROCEDIMIENTO PARA EJECUTAR EL SELECT EN EL DATAVIEW DEL DATA GRID  *
    '*********************************************************************
    Private Sub Ejecuta_Proceso()

        ' For typed text "ab", PreparaStr gets the result of EscapaLike followed by "*", giving a
        ' prefix match such as (aNol LIKE 'ab*'). Because "*" is always appended, the NULL branch
        ' of PreparaStr is never reached from here.
        Dim strFiltro As String = "(" & "aNol" & " LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"

        davPlu.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub

    '************************************
    'PROCEDIMIENTO PARA INACTIVAR CAMPOS        *
    '************************************
    Private Sub Inactivar_campos()

        grdPlu.Enabled = False
        tbaPrincipal.Buttons(1).Enabled = False
        tbaPrincipal.Buttons(3).Enabled = False

    End Sub

    '************************************
    'PROCEDIMIENTO PARA ASIGNAR CAMPOS        *
    '************************************
    Private Sub Asigna_campos()
        ' CurrentRowIndex is a position in the filtered and sorted rows shown in the grid. A grid
        ' bound to a DataTable displays its DefaultView, which is davPlu, so this row index points
        ' at the row the user sees.
        modClave = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPlu").ToString.Trim
        modNol = davPlu.Item(grdPlu.CurrentRowIndex).Item("aNol").ToString.Trim
    End Sub

    '**************************************
    'PROCEDIMIENTO PARA ESTABLECER TOOLTIPS
    '**************************************
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & Chr(13) & _
                                    "Click en columna para ordenar")
    End Sub

    '***************************************************************
    'PROCEDIMIENTO PARA EXHIBIR UN MENSAJE, SI LO HUBIERA          *
    '***************************************************************
    Private Sub Exhibe_mensaje()
        'mostrar el texto
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Select
    End Sub

    '*****************************
    'PROCEDIMIENTO PARA EXHIBIR GRID  *
    '*****************************
    Private Sub Exhibe_grid()

        '*********************Define conexión********************************
        Try

            ' A new connection is opened for each load and is always closed and disposed in the
            ' Finally block, whether the fill succeeds or fails.
            cnnBDIxretro.ConnectionString = modstrcnnBDANV
            cnnBDIxretro.Open()
            strPlu = "SELECT * FROM vwSub "
            dapPlu = New SqlDataAdapter(strPlu, cnnBDIxretro)
            dasPlu = New DataSet()
            dapPlu.Fill(dasPlu, "tblGrid")

            If Not (dasPlu Is Nothing) Then

                'grid
                grdPlu.DataSource = dasPlu.Tables("tblGrid")

                'dataview
                davPlu = dasPlu.Tables("tblGrid").DefaultView

                If grdPlu.CurrentRowIndex <> -1 Then
                    grdPlu.Select(0)
                End If

            End If

        Catch exc As Exception
            ' On failure, davPlu keeps its initial empty DataView, so later filtering shows no
            ' rows.
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            '*************Libera recursos y cierra la conexión*****************
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDIxretro.Close()
            cnnBDIxretro.Dispose()

        End Try
    End Sub

    '*************************************************************************
    'FUNCION PARA FORMATEAR CADENAS SI SON NULOS O SUSTITUIR (') POR ('')   *
    '*************************************************************************
    Private Function PreparaStr(ByVal strValor As String) As String

        ' Blank input becomes the literal NULL without quotes. Otherwise single quotes are
        ' doubled, so O'Bri* becomes 'O''Bri*'.
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        'sustituye comilla simple
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function
End Class
