Option Strict Off
Option Explicit On
''' <summary>
''' Consulta de insumos (vwIns); la clave elegida (tipo + 5 dígitos) se devuelve en modClaveIns, que
''' queda en "" si se cierra sin elegir.
''' </summary>
Public Class frmAud_ConsultarInsumos

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private dapIns As New SqlClient.SqlDataAdapter
    Private dasIns As New DataSet
    Private strIns As String
    ''' <summary>
    ''' davIns outlives loading because the grid is bound to it, and both the name filter and
    ''' Asigna_campos read from it. The connection, adapter and dataset are disposed when
    ''' Exhibe_grid finishes.
    ''' </summary>
    Private davIns As New DataView

    Private Sub frmAud_ConsultarInsumos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        txtNombre.Text = ""
        Call Exhibe_grid()
        ToolTip1.SetToolTip(grdIns, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
        txtNombre.Focus()
    End Sub

    ''' <summary>
    ''' The caller keeps one instance and shows it again: the key is cleared on every showing, so
    ''' closing without a pick leaves it "".
    ''' </summary>
    Private Sub frmAud_ConsultarInsumos_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then modClaveIns = ""
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only index 1 (Insertar) is handled. CurrentRowIndex is -1 when no row is shown, so an
        ' empty or fully filtered list returns no key.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1          'Insertar
                If grdIns.CurrentRowIndex <> -1 Then
                    Asigna_campos()
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub grdIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIns.Click
        If grdIns.CurrentRowIndex <> -1 Then grdIns.Select(grdIns.CurrentRowIndex)
    End Sub

    Private Sub grdIns_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIns.DoubleClick
        If grdIns.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Clearing the text removes the filter and shows all insumos. Any other text, with *
        ' appended, becomes a prefix match on aDes that PreparaStr quotes for the filter
        ' expression.
        davIns.RowFilter = If(txtNombre.Text = "", "", "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")")
        ' The first remaining row is selected. With no matches the index is -1 and nothing is
        ' selected.
        If grdIns.CurrentRowIndex <> -1 Then grdIns.Select(0)
    End Sub

    Private Sub Asigna_campos()
        ' Because the grid is bound directly to davIns, its current position addresses the same
        ' row in the filtered and sorted view.
        modClaveIns = davIns(grdIns.CurrentRowIndex)("aCve").ToString().Trim()
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' Without an ORDER BY, rows keep the order the view returns until a column header is
            ' clicked.
            strIns = "SELECT * FROM vwIns "
            dapIns = New SqlClient.SqlDataAdapter(strIns, cnnBDOpe)
            dasIns = New DataSet
            dapIns.Fill(dasIns, "tblGrid")
            davIns = dasIns.Tables("tblGrid").DefaultView
            grdIns.DataSource = davIns
            If grdIns.CurrentRowIndex <> -1 Then grdIns.Select(0)
        Catch excError As Exception
            ' Errors while loading are only shown, and the dialog remains open.
            MessageBox.Show(excError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
            dasIns.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    '*** Prepara la cadena para el filtro ***
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Single quotes are doubled before the text is trimmed and wrapped: l'eau* becomes
        ' 'l''eau*'. Leading blanks are removed, while a blank just before the appended * is kept
        ' in the pattern.
        Return "'" & Replace(strValor, "'", "''").Trim & "'"
    End Function

End Class
