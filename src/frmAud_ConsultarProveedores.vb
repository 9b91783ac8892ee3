Option Strict Off
Option Explicit On
''' <summary>
''' Lookup dialog for proveedores (vwPrv); the chosen key is returned through modClavePrv, which is "" when the
''' dialog closes without a pick.
''' </summary>
Public Class frmAud_ConsultarProveedores

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private dapPrv As New SqlClient.SqlDataAdapter
    Private dasPrv As New DataSet
    Private strPrv As String
    Private davPrv As New DataView

    Private Sub frmAud_ConsultarProveedores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    Private Sub frmAud_ConsultarProveedores_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            modClavePrv = ""
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Index 0 and 2 are separators; 1 is Insertar.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                If (davPrv.Count > 0) Then
                    Asigna_campos()
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub grdPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPrv.Click
        If (davPrv.Count > 0) Then 'Proteje grid cuando esta vacío
            Me.grdPrv.Select(Me.grdPrv.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdPrv_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPrv.DoubleClick
        If (davPrv.Count > 0) And tbaPrincipal.Buttons(1).Enabled Then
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
        Me.grdPrv.DataSource = Nothing
        Me.grdPrv.DataSource = davPrv
        If (davPrv.Count > 0) Then 'Proteje grid cuando esta vacío
            Me.grdPrv.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        Dim strFiltro As String
        ' Prefix match on the name.
        strFiltro = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        davPrv.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Asigna_campos()
        modClavePrv = davPrv(grdPrv.CurrentRowIndex)("aCve").ToString().Trim()
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPrv, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            'Obtiene datos
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrv = "SELECT * FROM vwPrv ORDER BY aCve"
            dapPrv = New SqlClient.SqlDataAdapter(strPrv, cnnBDOpe)
            dasPrv = New DataSet
            dapPrv.Fill(dasPrv, "tblGrid") 'Crea una Tabla Interna llamada "tblGrid"
            If Not dasPrv Is Nothing Then
                grdPrv.DataSource = dasPrv.Tables("tblGrid")
                davPrv = dasPrv.Tables("tblGrid").DefaultView
                If (davPrv.Count > 0) Then 'Proteje grid cuando esta vacío
                    grdPrv.Select(0)
                End If
            End If

        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPrv.Dispose()
            dasPrv.Dispose()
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
