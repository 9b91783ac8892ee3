Option Strict Off
Option Explicit On
Imports System.Resources
Public Class frmAud_ConsultarCat

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private claExhibeLogo As New GarvaNor.claseExhibeLogo
    Private cnnBDAnv As New SqlClient.SqlConnection
    Private dapPlu As New SqlClient.SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlClient.SqlCommand
    Private strPlu As String
    Private davPlu As New DataView
    Private frmImp As New GarvaNor.frmAud_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad
    Private intMensaje As Integer

    Private Sub frmAud_ConsultarCat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Exhibe el logo del sistema
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo


        'Inicializa variable de trabajo
        modClave = ""
        txtNombre.Text = ""
        ' Carga grid
        Exhibe_grid()

        'Crea tool_tips
        Tool_tips()

        modStrSort = ""

        txtNombre.Focus()
    End Sub


    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The index counts the separators: 0 and 2 are separators, 1 is Insertar and 3 is
        ' Imprimir. Reordering the designer's buttons changes which case runs.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1
                ' insertar  registro 
                Try
                    Asigna_campos()
                    Me.Close()
                Catch eError As Exception

                End Try

            Case 3
                ' imprimir catálogo
                Try
                    modRep = 82
                    ' The report gets the current filtered view, so the printout lists only the
                    ' rows matching the typed name.
                    modDataView = davPlu


                    ' Muestra reporte
                    frmImp.ShowDialog()

                    ' Registra seguridad
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de Categorias"
                    Registra_seguridad()
                Catch eErro As Exception
                End Try

        End Select
    End Sub

    ''' <summary>
    ''' This handles DoubleClick too, so a double click selects the row before grdPlu_DoubleClick
    ''' copies it.
    ''' </summary>
    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick, grdPlu.Click

        ' selecciona actual registro en grid
        If Me.grdPlu.CurrentRowIndex <> -1 Then
            Me.grdPlu.Select(Me.grdPlu.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdPlu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick
        ' selecciona  registro y cierra la forma
        If Me.grdPlu.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' procesa grid
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        ' Ejecta proceso de actualizacion
        Ejecuta_Proceso()

        'Muestra datos 
        Me.grdPlu.DataSource = Me.davPlu

        ' If the filter leaves no rows, the index is -1 and nothing is selected.
        If Me.grdPlu.CurrentRowIndex <> -1 Then
            ' Selecciona renglon para no dejar la cuadricula sin seleccione
            Me.grdPlu.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        Dim strFiltro, strQuery As String

        'Preparación del query
        strQuery = "(aNol LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"

        strFiltro = strQuery

        davPlu.RowFilter = strFiltro
        modStrFiltro = strFiltro


    End Sub

    Private Sub Inactivar_campos()
        grdPlu.Enabled = False
        tbaPrincipal.Buttons(1).Enabled = False
        tbaPrincipal.Buttons(3).Enabled = False

    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes davPlu, the filtered and sorted view the grid shows. A row index
        ' into the underlying table would point to a different row once the list is filtered or
        ' sorted.
        modClave = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPlu").ToString.Trim
        modNol = davPlu.Item(grdPlu.CurrentRowIndex).Item("aNol").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ' Chr(13) breaks the tooltip into two lines.
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_mensaje()
        ' mensajes de error
        Select Case intMensaje
            Case 1
                ' Campo sin información
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Case 2
                ' Captura presionada sobre el registro
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Select
    End Sub

    Private Sub Exhibe_grid()

        Try
            'Definición del objeto de conexión
            cnnBDAnv.ConnectionString = modstrcnnBDANV

            'abre conexion
            cnnBDAnv.Open()

            'Obtiene la información del grid
            strPlu = "SELECT * FROM vwCat "

            'Definición del objeto de comando, donde asocia la cadena que ejecuta y la conexión
            dapPlu = New SqlClient.SqlDataAdapter(strPlu, cnnBDAnv)

            'Definición del objeto del conjunto de datos
            dasPlu = New DataSet

            'Asocia el dataAdapter con el data set
            'Llenar data set llamando a los comandos de select
            dapPlu.Fill(dasPlu, "tblGrid")

            'Asocia grid con data set
            If Not dasPlu Is Nothing Then
                Me.grdPlu.DataSource = dasPlu.Tables("tblGrid")

                ' Asigna data view
                Me.davPlu = dasPlu.Tables("tblGrid").DefaultView

                If Me.grdPlu.CurrentRowIndex <> -1 Then
                    ' Selecciona renglon
                    Me.grdPlu.Select(0)
                End If
            End If

        Catch eError As Exception
            MessageBox.Show(eError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            'cierre de conexion
        Finally 'Termina de utilizar los objetos
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strNulo As String = "NULL"

        ' A blank value becomes the unquoted word NULL. Anything else has its quotes doubled and
        ' is wrapped in single quotes.
        If strValor.Trim = "" Then
            PreparaStr = strNulo
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
End Class
