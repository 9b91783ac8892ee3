' Lets the user pick a supercategory from the rows of vwSup, which are loaded into memory once
' when the form opens. Each change to the name box narrows the same view by a prefix match on
' aNol. A double click or the first toolbar button copies the chosen row's aPlu and aNol into
' modClave and modNol and closes the form. The third button passes the filtered view to the report
' form and then calls Registra_seguridad.
Option Strict Off
Option Explicit On
Public Class frmAud_ConsultarSup

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDAnv As New SqlClient.SqlConnection
    Private dapPlu As New SqlClient.SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlClient.SqlCommand
    Private strPlu As String
    Private davPlu As New DataView
    Private frmImp As New frmAud_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad
    Private intMensaje As Integer

    Private Sub frmAud_ConsultarSup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first so it stays empty if the form closes without a row being chosen.
        modClave = ""
        txtNombre.Text = ""
        Call Exhibe_grid()
        Call Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                Try
                    ' With no current row, the lookup fails and the empty Catch takes it, so
                    ' Me.Close is skipped and the form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch excError As Exception
                End Try
            Case 3          'Imprime el Reporte
                Try
                    modRep = 81
                    ' The report gets davPlu itself, so it shows only the rows the name filter
                    ' leaves.
                    modDataView = davPlu
                    frmImp.ShowDialog()
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de Supercategorias"
                    Call Registra_seguridad()
                Catch excError As Exception

                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Handles DoubleClick as well as Click, so a double click runs this handler and
    ''' grdPlu_DoubleClick.
    ''' </summary>
    Private Sub grdPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick, grdPlu.Click
        If (Me.grdPlu.CurrentRowIndex <> -1) Then 'Proteje grid cuando esta vacío
            Me.grdPlu.Select(Me.grdPlu.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdPlu_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick
        If (Me.grdPlu.CurrentRowIndex <> -1) Then
            Call Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Call Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        Me.grdPlu.DataSource = davPlu
        If (Me.grdPlu.CurrentRowIndex <> -1) Then 'Proteje grid cuando esta vacío
            Me.grdPlu.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        Dim strValor As String
        Dim strFiltro As String
        ' Typing Ab gives (aNol LIKE 'Ab*'). Because * is appended, the text passed to PreparaStr
        ' is never blank, so the NULL branch is never taken here.
        strFiltro = "(aNol LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strValor = strFiltro
        davPlu.RowFilter = strValor
        modStrFiltro = strValor
    End Sub

    Private Sub Inactivar_campos()
        grdPlu.Enabled = False
        ' These are the same button indexes the toolbar handler acts on, so both row selection and
        ' the report are blocked.
        tbaPrincipal.Buttons(1).Enabled = False
        tbaPrincipal.Buttons(3).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' The grid is bound to davPlu, so the grid index follows the view's filtered and sorted
        ' order.
        modClave = davPlu(grdPlu.CurrentRowIndex)("aPlu").ToString().Trim()
        modNol = davPlu(grdPlu.CurrentRowIndex)("aNol").ToString().Trim()
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    Private Sub Exhibe_grid()
        Try
            'Obtiene datos
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strPlu = "SELECT * FROM vwSup "
            dapPlu = New SqlClient.SqlDataAdapter(strPlu, cnnBDAnv)
            dasPlu = New DataSet
            ' Fill loads every row into memory, so later filtering through davPlu needs no open
            ' connection.
            dapPlu.Fill(dasPlu, "tblGrid") 'Crea una Tabla Interna llamada "tblGrid"
            If Not dasPlu Is Nothing Then
                grdPlu.DataSource = dasPlu.Tables("tblGrid")
                ' The filter set in Ejecuta_Proceso and the rebinding in Procesa_grid both act on
                ' this view.
                davPlu = dasPlu.Tables("tblGrid").DefaultView
                If (Me.grdPlu.CurrentRowIndex <> -1) Then 'Proteje grid cuando esta vacío
                    grdPlu.Select(0)
                End If
            End If

        Catch excError As Exception
            MessageBox.Show(excError.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    '*** Prepara la cadena para registros ***
    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the unquoted word NULL. Otherwise quotes are doubled and the
        ' trimmed text is wrapped, so O'R becomes 'O''R'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

End Class
