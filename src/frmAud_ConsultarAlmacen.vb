Option Strict Off
Option Explicit On
''' <summary>
''' Lookup dialog for almacenes (vwAlm); the chosen key is returned through modClaveAlm, which is "" when the
''' dialog closes without a pick.
''' </summary>
Public Class frmAud_ConsultarAlmacen

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private dapAlm As New SqlClient.SqlDataAdapter
    Private dasAlm As New DataSet
    Private strAlm As String
    Private davAlm As New DataView
    Private frmImp As New frmAud_ImpReportes

    Private Sub frmAud_ConsultarAlmacen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        txtNombre.Text = ""
        Call Exhibe_grid()
        Call Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
    End Sub

    ''' <summary>
    ''' Callers keep one instance and show it again, and Load runs only the first time, so the key is
    ''' cleared on every showing: closing without a pick leaves it "".
    ''' </summary>
    Private Sub frmAud_ConsultarAlmacen_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            modClaveAlm = ""
            ' With modStaRep = 1 the dialog only browses: the return button is disabled.
            tbaPrincipal.Buttons(1).Enabled = (modStaRep <> 1)
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Index 0 and 2 are separators; 1 is Insertar and 3 is Imprimir.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                If (davAlm.Count > 0) Then
                    Asigna_campos()
                    Me.Close()
                End If
            Case 3          'Imprime el Reporte
                Try
                    Dim intRep As Integer = modRep
                    modRep = 25
                    modDataView = davAlm
                    frmImp.ShowDialog()
                    modRep = intRep
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de Almacenes"
                    Call Registra_seguridad()
                Catch excError As Exception

                End Try
        End Select
    End Sub

    Private Sub grdAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdAlm.Click
        If (davAlm.Count > 0) Then 'Proteje grid cuando esta vacío
            Me.grdAlm.Select(Me.grdAlm.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdAlm_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdAlm.DoubleClick
        If (davAlm.Count > 0) And tbaPrincipal.Buttons(1).Enabled Then
            Call Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Call Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        ' Unbound first: under Mono a grid given the same view again while it is empty stops following it.
        Me.grdAlm.DataSource = Nothing
        Me.grdAlm.DataSource = davAlm
        If (davAlm.Count > 0) Then 'Proteje grid cuando esta vacío
            Me.grdAlm.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        Dim strFiltro As String
        ' Prefix match on the name.
        strFiltro = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        davAlm.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Asigna_campos()
        modClaveAlm = davAlm(grdAlm.CurrentRowIndex)("aCve").ToString().Trim()
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdAlm, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            'Obtiene datos
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM vwAlm ORDER BY aCve"
            dapAlm = New SqlClient.SqlDataAdapter(strAlm, cnnBDOpe)
            dasAlm = New DataSet
            dapAlm.Fill(dasAlm, "tblGrid") 'Crea una Tabla Interna llamada "tblGrid"
            If Not dasAlm Is Nothing Then
                grdAlm.DataSource = dasAlm.Tables("tblGrid")
                davAlm = dasAlm.Tables("tblGrid").DefaultView
                If (davAlm.Count > 0) Then 'Proteje grid cuando esta vacío
                    grdAlm.Select(0)
                End If
            End If

        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAlm.Dispose()
            dasAlm.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    '*** Prepara la cadena para registros ***
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

End Class
