Option Strict Off
Option Explicit On
''' <summary>
''' Consulta de básicos (vwBas); la clave elegida ("4" + 5 dígitos) se devuelve en modClaveBas, que
''' queda en "" si se cierra sin elegir.
''' </summary>
Public Class frmAud_ConsultarBasicos

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' davBas is the only one of these that stays in use after loading: the grid is bound to it,
    ''' and both the name filter and Asigna_campos read from it. The connection, adapter and dataset
    ''' are disposed once Exhibe_grid ends.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private dapBas As New SqlClient.SqlDataAdapter
    Private dasBas As New DataSet
    Private strBas As String
    Private davBas As New DataView

    Private Sub frmAud_ConsultarBasicos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        txtNombre.Text = ""
        Call Exhibe_grid()
        ToolTip1.SetToolTip(grdBas, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
        txtNombre.Focus()
    End Sub

    ''' <summary>
    ''' The caller keeps one instance and shows it again: the key is cleared on every showing, so
    ''' closing without a pick leaves it "".
    ''' </summary>
    Private Sub frmAud_ConsultarBasicos_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then modClaveBas = ""
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only index 1 (Insertar) does anything. CurrentRowIndex is -1 when the grid shows no row,
        ' so no key is taken from an empty or fully filtered list.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1          'Insertar
                If grdBas.CurrentRowIndex <> -1 Then
                    Asigna_campos()
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub grdBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdBas.Click
        If grdBas.CurrentRowIndex <> -1 Then grdBas.Select(grdBas.CurrentRowIndex)
    End Sub

    Private Sub grdBas_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdBas.DoubleClick
        If grdBas.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Empty text sets an empty filter, so every row shows again. Otherwise the appended *
        ' turns the text into a prefix match on aDes, and PreparaStr wraps the escaped text in
        ' quotes for the filter expression.
        davBas.RowFilter = If(txtNombre.Text = "", "", "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")")
        ' After filtering, the first matching row is selected. When nothing matches, the index is
        ' -1 and the selection is left alone.
        If grdBas.CurrentRowIndex <> -1 Then grdBas.Select(0)
    End Sub

    Private Sub Asigna_campos()
        ' The grid is bound directly to davBas, so the grid's current position picks the same row
        ' in the view, both after filtering and after a column sort.
        modClaveBas = davBas(grdBas.CurrentRowIndex)("aCve").ToString().Trim()
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' There is no ORDER BY here, so rows appear in the order the view returns them until a
            ' column header is clicked.
            strBas = "SELECT * FROM vwBas "
            dapBas = New SqlClient.SqlDataAdapter(strBas, cnnBDOpe)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tblGrid")
            davBas = dasBas.Tables("tblGrid").DefaultView
            grdBas.DataSource = davBas
            If grdBas.CurrentRowIndex <> -1 Then grdBas.Select(0)
        Catch excError As Exception
            ' A load failure is only reported, and the dialog stays open.
            MessageBox.Show(excError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    '*** Prepara la cadena para el filtro ***
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Quotes are doubled first, then the whole text is trimmed: d'oro* becomes 'd''oro*'.
        ' Leading spaces are dropped, but a space typed before the appended * stays part of the
        ' pattern.
        Return "'" & Replace(strValor, "'", "''").Trim & "'"
    End Function

End Class
