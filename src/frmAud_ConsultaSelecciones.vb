Option Strict Off
Option Explicit On
''' <summary>
''' Lookup dialog for selecciones (vwSel); the chosen key is returned through modClaveSel, which is "" when the
''' dialog closes without a pick.
''' </summary>
Public Class frmAud_ConsultaSelecciones

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private dapSel As New SqlClient.SqlDataAdapter
    Private dasSel As New DataSet
    Private strSel As String
    Private davSel As New DataView
    Private frmImp As New frmAud_ImpReportes

    Private Sub frmAud_ConsultaSelecciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    Private Sub frmAud_ConsultaSelecciones_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            modClaveSel = ""
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Index 0 and 2 are separators; 1 is Insertar and 3 is Imprimir.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                If (davSel.Count > 0) Then
                    Asigna_campos()
                    Me.Close()
                End If
            Case 3          'Imprime el Reporte
                Try
                    Dim intRep As Integer = modRep
                    modRep = 8
                    modDataView = davSel
                    frmImp.ShowDialog()
                    modRep = intRep
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de Selecciones"
                    Call Registra_seguridad()
                Catch excError As Exception

                End Try
        End Select
    End Sub

    Private Sub grdSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdSel.Click
        If (davSel.Count > 0) Then 'Proteje grid cuando esta vacío
            Me.grdSel.Select(Me.grdSel.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdSel_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick
        If (davSel.Count > 0) And tbaPrincipal.Buttons(1).Enabled Then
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
        Me.grdSel.DataSource = Nothing
        Me.grdSel.DataSource = davSel
        If (davSel.Count > 0) Then 'Proteje grid cuando esta vacío
            Me.grdSel.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        Dim strFiltro As String
        ' Prefix match on the name.
        strFiltro = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        davSel.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Asigna_campos()
        modClaveSel = davSel(grdSel.CurrentRowIndex)("aCve").ToString().Trim()
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdSel, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            'Obtiene datos
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strSel = "SELECT * FROM vwSel ORDER BY aCve"
            dapSel = New SqlClient.SqlDataAdapter(strSel, cnnBDOpe)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "tblGrid") 'Crea una Tabla Interna llamada "tblGrid"
            If Not dasSel Is Nothing Then
                grdSel.DataSource = dasSel.Tables("tblGrid")
                davSel = dasSel.Tables("tblGrid").DefaultView
                If (davSel.Count > 0) Then 'Proteje grid cuando esta vacío
                    grdSel.Select(0)
                End If
            End If

        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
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
