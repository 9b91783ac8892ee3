Option Strict Off
Option Explicit On
''' <summary>
''' Lookup dialog for clientes (vwCli); the chosen key is returned through modClaveCli, which is "" when the
''' dialog closes without a pick.
''' </summary>
Public Class frmAud_ConsultarClientes

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private dapCli As New SqlClient.SqlDataAdapter
    Private dasCli As New DataSet
    Private strCli As String
    Private davCli As New DataView

    Private Sub frmAud_ConsultarClientes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    Private Sub frmAud_ConsultarClientes_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            modClaveCli = ""
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Index 0 and 2 are separators; 1 is Insertar.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                If (davCli.Count > 0) Then
                    Asigna_campos()
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub grdCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCli.Click
        If (davCli.Count > 0) Then 'Proteje grid cuando esta vacío
            Me.grdCli.Select(Me.grdCli.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCli_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCli.DoubleClick
        If (davCli.Count > 0) And tbaPrincipal.Buttons(1).Enabled Then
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
        Me.grdCli.DataSource = Nothing
        Me.grdCli.DataSource = davCli
        If (davCli.Count > 0) Then 'Proteje grid cuando esta vacío
            Me.grdCli.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        Dim strFiltro As String
        ' Prefix match on the name.
        strFiltro = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        davCli.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Asigna_campos()
        modClaveCli = davCli(grdCli.CurrentRowIndex)("aCve").ToString().Trim()
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCli, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            'Obtiene datos
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCli = "SELECT * FROM vwCli ORDER BY aCve"
            dapCli = New SqlClient.SqlDataAdapter(strCli, cnnBDOpe)
            dasCli = New DataSet
            dapCli.Fill(dasCli, "tblGrid") 'Crea una Tabla Interna llamada "tblGrid"
            If Not dasCli Is Nothing Then
                grdCli.DataSource = dasCli.Tables("tblGrid")
                davCli = dasCli.Tables("tblGrid").DefaultView
                If (davCli.Count > 0) Then 'Proteje grid cuando esta vacío
                    grdCli.Select(0)
                End If
            End If

        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCli.Dispose()
            dasCli.Dispose()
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
