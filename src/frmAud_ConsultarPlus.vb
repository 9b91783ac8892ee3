Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Imports System.Math
Public Class frmAud_ConsultarPlus
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#Region " Declaración de variables "
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDAnv As New SqlConnection
    Private dapPlu As New SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlCommand
    Private strPlu As String
    Private davPlu As New DataView
    Private frmImp As New frmAud_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad
    Private intMensaje As Integer
#End Region

    Private Sub frmAud_ConsultarPlus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Exhibir logotipo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        'Limpiar clave
        modClave = System.String.Empty
        txtNombre.Text = System.String.Empty
        'Recuperar datos para el grid
        Exhibe_grid()
        'Llenar los tool-tips
        Tool_tips()
        'Establece el sort por default
        modStrSort = System.String.Empty
        txtNombre.Focus()
    End Sub

#Region " SECCION DE PROGRAMACION DE EVENTOS OBJETOS DE FORMA "
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Separators take indexes 0 and 2 in the toolbar, so 1 is Insertar and 3 is Imprimir. Keep
        ' these numbers in step with the button order in the designer.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1      'INSERTAR
                Try
                    'Mover campos a variables estáticas.
                    Asigna_campos()
                    ' Close runs only if every field was assigned. Otherwise the empty catch
                    ' leaves the form open and modClave keeps its value.
                    Close()
                Catch exc As Exception
                End Try
            Case 3      'IMPRIMIR
                Try
                    modRep = 84
                    ' The report gets the filtered view, so it holds only the rows the prefix
                    ' leaves.
                    modDataView = davPlu
                    frmImp.ShowDialog()
                    ' The audit entry is written only after the report dialog returns without an
                    ' exception.
                    strTipo = "R"
                    strActividad = "Reporte: Catálogo de Plus"
                    Registra_seguridad()
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' This handles both Click and DoubleClick, so on a double click it runs as well as
    ''' grdPlu_DoubleClick.
    ''' </summary>
    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick, grdPlu.Click
        'Verifica que haya registro seleccionado
        If grdPlu.CurrentRowIndex <> -1 Then
            grdPlu.Select(grdPlu.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdPlu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick
        'Verifica que haya registro seleccionado
        If grdPlu.CurrentRowIndex <> -1 Then
            'Mover campos a variables estáticas.
            Asigna_campos()
            Close()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

#End Region

#Region " SECCION DE PROCEDIMIENTOS GENERALES "
    ''' <summary>
    ''' This runs on every keystroke, so the filter and the grid binding are rebuilt each time.
    ''' </summary>
    Private Sub Procesa_grid()
        '********************************************************************
        'Fecha: 28 Diciembre 2006
        'Proposito: Se procesa el grid dependiendo de las opciones
        'y campos introducidos proporcionando los datos para el query 
        'de retorno
        '********************************************************************
        'Ejecuta un proceso antes de cargar el Grid
        Ejecuta_Proceso()
        'Explorar la tabla y moverlos al grid
        grdPlu.DataSource = davPlu
        'Verifica que haya registro seleccionado
        If grdPlu.CurrentRowIndex <> -1 Then
            ' After each new filter, the highlight goes back to the first row of the narrowed
            ' list.
            grdPlu.Select(0)
        End If
    End Sub

    Private Sub Ejecuta_Proceso()
        '********************************************************************
        'Fecha: 28 Diciembre 2006
        'Proposito: Se ejecuta un procedimiento para llenar un filtro para
        'mover al dataview, el usuario puede establecer un filtro por 
        'aproximación para la búsqueda
        '********************************************************************
        Dim strFiltro As String
        Dim strqry As String
        ' The typed text plus "*" is never blank, so PreparaStr always quotes it and never yields
        ' NULL here. For example, O'Ha gives (aNol LIKE 'O''Ha*'): leading spaces are trimmed, but
        ' trailing spaces stay part of the prefix.
        strFiltro = "(aNol LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        strqry = strFiltro
        '************ Ejecuta los procesos en el primer dataview ****************
        davPlu.RowFilter = strqry
        ' The same filter text is kept in modStrFiltro for use outside this form.
        modStrFiltro = strqry
    End Sub

    Private Sub Inactivar_campos()
        '***********************************************************************
        'Fecha: 28 Diciembre 2006
        'Proposito: Inactivar los objetos cuando sea un error del usuario
        '***********************************************************************
        'Desactiva controles cuando se presenta un error
        grdPlu.Enabled = False
        'Inactivar ciertos botones
        tbaPrincipal.Buttons.Item(1).Enabled = False
        ' Items 1 and 3 are Insertar and Imprimir; items 0 and 2 are separators.
        tbaPrincipal.Buttons.Item(3).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        '************************************************************************
        'Fecha: 28 Diciembre 2006
        'Proposito: Este procedimiento se usa para asignar variables de esta
        'forma a variables globales para que puedan ser utilizados posteriormente.
        '************************************************************************
        'Asignar a variables globales(estáticas) las que el usuario seleccionó del grid
        modClave = davPlu(grdPlu.CurrentRowIndex).Item("aPlu").ToString.Trim
        modNol = davPlu(grdPlu.CurrentRowIndex).Item("aNol").ToString.Trim
        modNoc = davPlu(grdPlu.CurrentRowIndex).Item("aNoc").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        '************************************************************************
        'Fecha: 28 Diciembre 2006
        'Proposito: Este procedimiento asigna la descripción del texto que se
        'mostrará en los diferentes tool tips de la forma.
        '************************************************************************
        'grd Data Grid
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & Chr(13) & _
            "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_mensaje()
        '************************************************************************
        'Fecha: 28 Diciembre 2006
        'Proposito: Exhibe los mensajes de error cuando el usuario no ha llenado
        'los datos requeridos.
        '************************************************************************
        'Desplegar Mensaje de error
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    Private Sub Exhibe_grid()
        '********************************************************************
        'Fecha: 19 Diciembre 2006
        'Proposito: DataGrid - Grid que da los datos generales de la tabla de
        'AudPlu, tanto la principal (estática) como una vista de ésta que
        'saca los occ's con sus namess; uno de ellos (estàticamente) se
        'exhibe y el otro se usa como conexión principal de datos.
        '********************************************************************
        'Abrir conexion **********
        Try
            ' The connection is opened only for this one fill. Finally closes it whether the fill
            ' worked or failed.
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            'Sentencia general que contiene los registros a exhibir en el data get
            strPlu = "SELECT * FROM vwPlus "
            'Llenar el dataset con el data adapter
            dapPlu = New SqlDataAdapter(strPlu, cnnBDAnv)
            'Limpiar el data set de inicio
            dasPlu = New DataSet
            'Explorar la tabla y moverlos al grid
            dapPlu.Fill(dasPlu, "tblGrid")
            If Not dasPlu Is Nothing Then
                grdPlu.DataSource = dasPlu.Tables("tblGrid")
                'Moverlos al dataview
                davPlu = dasPlu.Tables("tblGrid").DefaultView
                'Verifica que haya registro seleccionado
                If grdPlu.CurrentRowIndex <> -1 Then
                    grdPlu.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub
#End Region

#Region " SECCION DE PROCEDIMIENTOS DE OPERACION DEL FORMA "
    ''' <summary>
    ''' Blank or whitespace-only input returns an unquoted NULL. Any other input has its quotes
    ''' doubled and is trimmed, then wrapped in quotes, so "  D'Or " gives 'D''Or'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        '************************************************************************
        'Fecha: 19 Diciembre 2006
        'Proposito: Procedimiento que acepta un argumento, mismo que si su valor
        'es vacío lo convierte a NULL; esto es para preparar los valores que se 
        'insertarán en la tabla, si no hay valor, no se requiere el apostrofe
        'Recibe: Recibe datos, un string.
        '************************************************************************
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
#End Region
End Class
