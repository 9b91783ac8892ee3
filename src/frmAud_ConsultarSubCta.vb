Option Strict Off
Option Explicit On
''' <summary>
''' Consulta del catálogo de subcuentas contables; la cuenta elegida ("MMMM SSSS") y su nombre se
''' devuelven en modClaveCnt y modNomCta. Con modBalRes = 1 sólo muestra cuentas de balance (1, 2 y 3).
''' </summary>
Public Class frmAud_ConsultarSubCta

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDCnt As New SqlClient.SqlConnection
    Private dapCta As New SqlClient.SqlDataAdapter
    Private dasCta As New DataSet
    Private strCta As String
    Private davCta As New DataView

    ''' <summary>
    ''' Load runs once per form instance, so the view is queried and bound here; each later showing
    ''' only re-filters it.
    ''' </summary>
    Private Sub frmAud_ConsultarSubCta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Call Exhibe_grid()
        ToolTip1.SetToolTip(grdCta, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ' La misma forma se vuelve a abrir con ShowDialog: la clave se limpia cada vez que se muestra.
    Private Sub frmAud_ConsultarSubCta_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Clearing txtNombre raises TextChanged only when it held text, so Procesa_grid is also
        ' called explicitly to refilter when the box was already empty.
        If Me.Visible Then
            modClaveCnt = ""
            modNomCta = ""
            txtNombre.Text = ""
            Call Procesa_grid()
            txtNombre.Focus()
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                ' CurrentRowIndex is -1 when the grid has no current row, for example after a
                ' filter matches nothing.
                If (Me.grdCta.CurrentRowIndex <> -1) Then
                    Call Asigna_campos()
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub grdCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCta.Click
        If (Me.grdCta.CurrentRowIndex <> -1) Then 'Proteje grid cuando esta vacío
            Me.grdCta.Select(Me.grdCta.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCta_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCta.DoubleClick
        If (Me.grdCta.CurrentRowIndex <> -1) Then
            Call Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Call Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Dim strFiltro As String
        ' The typed text gets "*" appended before quoting, so it is never blank. An empty box
        ' gives "(aNom LIKE '*')" and "Caja" gives "(aNom LIKE 'Caja*')", a prefix match.
        strFiltro = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        ' This compares text, so it keeps keys that sort below "4", such as "3100 0002", and drops
        ' "4100 0001".
        If modBalRes = 1 Then strFiltro = strFiltro & " AND (aCta < '4')"
        davCta.RowFilter = strFiltro
        ' Row 0 is selected only while a current row exists, so an empty result is not touched.
        If (Me.grdCta.CurrentRowIndex <> -1) Then 'Proteje grid cuando esta vacío
            Me.grdCta.Select(0)
        End If
    End Sub

    Private Sub Asigna_campos()
        ' The grid is bound to the table, whose default view is davCta, so the filtered grid row
        ' index addresses the same row in davCta.
        modClaveCnt = davCta(grdCta.CurrentRowIndex)("aCta").ToString().Trim()
        modNomCta = davCta(grdCta.CurrentRowIndex)("aNom").ToString().Trim()
    End Sub

    Private Sub Exhibe_grid()
        Try
            'Obtiene datos
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCta = "SELECT * FROM vwSubCta ORDER BY aCta"
            dapCta = New SqlClient.SqlDataAdapter(strCta, cnnBDCnt)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tblGrid") 'Crea una Tabla Interna llamada "tblGrid"
            ' Binding the table makes the grid show its DefaultView, the same object stored in
            ' davCta next, so RowFilter changes appear in the grid.
            grdCta.DataSource = dasCta.Tables("tblGrid")
            davCta = dasCta.Tables("tblGrid").DefaultView
        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            ' Fill has already copied the rows into tblGrid, so closing the connection leaves the
            ' grid's data in memory.
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    '*** Prepara la cadena para registros ***
    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value returns the unquoted word NULL. Otherwise quotes are doubled and the value
        ' is trimmed inside them: "O'Hara " becomes "'O''Hara'".
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

End Class
