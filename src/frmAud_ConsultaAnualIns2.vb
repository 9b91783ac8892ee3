' Holds the state of a Windows Forms screen. The screen has a toolbar, several DataGrid controls,
' filter text boxes and combo boxes, context menus, and grid column styles named for the months of
' the year. Around these controls sit eleven separate SQL Server connections and matching groups
' of adapters, datasets, commands, readers, views and tables, one group per query area. It also
' keeps the helper forms it opens, filter strings, counters, running decimal totals and
' fourteen-slot decimal arrays. The constructor builds the controls through InitializeComponent,
' and Dispose releases the designer's component container before the base form cleans up.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO

Partial Public Class frmAud_ConsultaAnualIns2
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' Constructs the form. Field initializers such as the connections and helper forms have
    ''' already run by the time InitializeComponent is called. Every WithEvents control field stays
    ''' Nothing until InitializeComponent assigns it, so no control may be touched before that call
    ''' returns.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Called with disposing True on an explicit Dispose or Close, and with False from
    ''' finalization. Only the True path touches managed objects such as the components container.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is checked for Nothing because it may never have been assigned. Without
        ' the check, disposal would throw NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, outside the If, so the base form always performs its own cleanup
        ' even when components is Nothing or disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind through Handles clauses. Assigning a different object to
    ''' one of these fields moves those handlers to the new instance, and assigning Nothing detaches
    ''' them.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Column styles of the GarvaNor type. Clave and Nombre form a pair separate from the
    ''' month-named sets declared further down.
    ''' </summary>
    Friend WithEvents Clave As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' The first of four DataGrid controls. grdCdx3, grdGpo and grdAlm are declared near the end of
    ''' this list.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FraGpoSel As System.Windows.Forms.GroupBox
    Friend WithEvents fraNombre As System.Windows.Forms.GroupBox
    Friend WithEvents txtSel As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents fraTip As System.Windows.Forms.GroupBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' One column set: ClaveX, DescripcionX and UnidadX, then the twelve three-letter month names
    ''' Ene to Dic, then Tot. That makes sixteen column fields in this group.
    ''' </summary>
    Friend WithEvents ClaveX As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescripcionX As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadX As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ene As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Feb As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mar As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Abr As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents May As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jun As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jul As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ago As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sep As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Oct As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nov As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dic As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tot As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraRep As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkImp As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grafica As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAlo As System.Windows.Forms.TextBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A second column set: Cve, Des and Uni, the twelve full month names, and Inicial. Anual is
    ''' declared separately further down and uses the same column type.
    ''' </summary>
    Friend WithEvents Cve As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Uni As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Enero As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Febrero As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Marzo As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Abril As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mayo As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Junio As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Julio As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Agosto As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Septiembre As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Octubre As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Noviembre As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Diciembre As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Inicial As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraZero As System.Windows.Forms.GroupBox
    Friend WithEvents chkZero As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmnuConAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents fraMov As System.Windows.Forms.GroupBox
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents cmbMov As System.Windows.Forms.ComboBox
    Friend WithEvents Anual As GarvaNor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraAld As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAld As System.Windows.Forms.TextBox
    Friend WithEvents cmnuConAld As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAld As System.Windows.Forms.MenuItem
    Friend WithEvents fraNum As System.Windows.Forms.GroupBox
    Friend WithEvents lblNum As System.Windows.Forms.Label
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents cmnuConNum As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCat As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMovAnu As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblEntradas As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' These grids sit alongside grdCdx, each with its own name, so code can bind and refresh each
    ''' one independently.
    ''' </summary>
    Friend WithEvents grdCdx3 As System.Windows.Forms.DataGrid
    Friend WithEvents grdGpo As System.Windows.Forms.DataGrid
    Friend WithEvents grdAlm As System.Windows.Forms.DataGrid
    Friend WithEvents Calcular As System.Windows.Forms.ToolBarButton
#End Region


    ''' <summary>
    ''' Created together with the form, so the logo helper exists before the constructor body runs.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Eleven SqlConnection objects, all created without a connection string. Each one must be
    ''' given a connection string before Open, or Open throws. Without multiple active result sets,
    ''' a connection allows only one open SqlDataReader at a time, so separate connections let
    ''' several readers stay open at once.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpeCdxIns As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDOpeCdx3 As New SqlConnection
    Private cnnBDOpeIni As New SqlConnection
    Private cnnBDOpeMov As New SqlConnection
    Private cnnBDOpeMov2 As New SqlConnection
    Private cnnBDOpeGpo As New SqlConnection
    Private cnnBDOpeSel As New SqlConnection
    Private cnnBDOpeFec As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection


    ''' <summary>
    ''' Each query area repeats the same pattern: an adapter, a dataset, a command, a view and a
    ''' command-text string, usually with a table and a reader. The reader fields have no New
    ''' because readers only come from ExecuteReader, so they stay Nothing until a command runs.
    ''' </summary>
    Private dapOpe As New SqlDataAdapter
    Private dasOpe As New DataSet
    Private darOpe As SqlDataReader
    Private cmdOpe As New SqlCommand
    Private davOpe As New DataView
    Private strOpe As String

    Private dapPrm As New SqlDataAdapter
    Private dasPrm As New DataSet
    Private darPrm As SqlDataReader
    Private cmdPrm As New SqlCommand
    Private strPrm As String
    ''' <summary>
    ''' The only string field given a starting value. Every other String field here is Nothing until
    ''' assigned.
    ''' </summary>
    Private strPrmReg As String = "0001"

    Private dapIni As New SqlDataAdapter
    Private dasIni As New DataSet
    Private cmdIni As New SqlCommand
    Private strIni As String
    Private davIni As New DataView
    Private datIni As New DataTable
    Private darIni As SqlDataReader

    Private dapNum As New SqlDataAdapter
    Private dasNum As New DataSet
    Private cmdNum As New SqlCommand
    Private strNum As String
    Private davNum As New DataView
    Private datNum As New DataTable
    Private darNum As SqlDataReader

    Private dapAlm As New SqlDataAdapter
    Private cmdAlm As New SqlCommand
    Private darAlm As SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String
    Private davAlm As New DataView
    Private datAlm As New DataTable

    Private dapTip As New SqlDataAdapter
    Private dasTip As New DataSet
    Private cmdTip As New SqlCommand
    Private strTip As String
    Private davTip As New DataView
    Private datTip As New DataTable

    Private dapIns As New SqlDataAdapter
    Private dasIns As New DataSet
    Private cmdIns As New SqlCommand
    Private strIns As String
    Private davIns As New DataView
    Private datIns As New DataTable

    Private dapPrv As New SqlDataAdapter
    Private dasPrv As New DataSet
    Private cmdPrv As New SqlCommand
    Private strPrv As String
    Private davPrv As New DataView
    Private datPrv As New DataTable

    Private dapFec As New SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlCommand
    Private strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable

    ''' <summary>
    ''' This pair has no adapter, command or connection of its own, so its table and view can only
    ''' be filled from data loaded by the other groups.
    ''' </summary>
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable


    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlCommand
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private darCdx As SqlDataReader

    Private dapCdx3 As New SqlDataAdapter
    Private dasCdx3 As New DataSet
    Private cmdCdx3 As New SqlCommand
    Private strCdx3 As String
    Private davCdx3 As New DataView
    Private datCdx3 As New DataTable
    Private darCdx3 As SqlDataReader

    Private dapMov As New SqlDataAdapter
    Private dasMov As New DataSet
    Private cmdMov As New SqlCommand
    Private strMov As String
    Private davMov As New DataView
    Private datMov As New DataTable
    Private darMov As SqlDataReader
    Private dapMov2 As New SqlDataAdapter
    Private dasMov2 As New DataSet
    Private cmdMov2 As New SqlCommand
    Private strMov2 As String
    Private davMov2 As New DataView
    Private datMov2 As New DataTable
    Private darMov2 As SqlDataReader

    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String
    Private davGpo As New DataView
    Private datGpo As New DataTable

    ''' <summary>
    ''' This group has only a command and its text, with no adapter, dataset or view behind it.
    ''' </summary>
    Private cmdSum As New SqlCommand
    Private strSum As String

    Private dapSel As New SqlDataAdapter
    Private cmdSel As New SqlCommand
    Private darSel As SqlDataReader
    Private dasSel As New DataSet
    Private strSel As String

    Private dapCdxIns As New SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private cmdCdxIns As New SqlCommand
    Private strCdxIns As String
    Private davCdxIns As New DataView
    Private datCdxIns As New DataTable

    ''' <summary>
    ''' Each helper form is created once, when this form is instantiated, together with all of its
    ''' own controls. That happens before InitializeComponent runs for this form.
    ''' </summary>
    Private frmImp As New frmAud_ImpReportes
    Private frmConGpo As New frmAud_ConsultaGrupos
    Private frmConSel As New frmAud_ConsultaSelecciones
    Private frmConAlm As New frmAud_ConsultarAlmacen
    Private frmConCli As New frmAud_ConsultarClientes
    Private frmConPrv As New frmAud_ConsultarProveedores
    Private frmMsgCalculando As New frmAud_Calculando

    ''' <summary>
    ''' Created with the form, like the helper forms above.
    ''' </summary>
    Private claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' In VB.NET, the trailing As clause applies to every name in the list, so all five fields are
    ''' DataRow and all start as Nothing.
    ''' </summary>
    Private dr1, dr2, dr3, dr4, dr5 As DataRow

    ''' <summary>
    ''' Both names are Boolean because they share one As clause. Like every Boolean field here, they
    ''' start as False.
    ''' </summary>
    Private bolExisteIns, BolExisteBas As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteSel As Boolean
    Private bolExisteAlm As Boolean
    Private bolNull As Boolean
    Private bolLoad As Boolean
    Private bolExisteNum As Boolean

    Private bolExisteRegistro As Boolean

    ''' <summary>
    ''' All twelve names are Integer and start at 0, so loop counters and totals are zero until code
    ''' sets them.
    ''' </summary>
    Private intI, intJ, intReg, intMes, intKmes, intMax, intTipCom, intS, intTip, intFacs, intMaxMes, intK As Integer

    ''' <summary>
    ''' All nine names are Decimal and start at 0. Decimal keeps exact base-ten values, so adding
    ''' monetary or quantity amounts does not pick up binary rounding drift.
    ''' </summary>
    Private decSub, decIva, decTot, decIvaIns, decMes, decAnu, decCanInvFisicoInicial, decCanEntIni, decCanSalIni As Decimal
    Private decEnt, decSal, decVta, decExi, decIni, decPrm, decDif As Decimal

    ''' <summary>
    ''' All String fields start as Nothing. With the &amp; operator, Nothing behaves like an empty
    ''' string, so a filter built by concatenation still works when some parts were never set.
    ''' </summary>
    Private strClave, strGpoDes, strSelDes, strNomImg, strTip1, strTip2, strFilIns As String
    Private strRepA As String
    ''' <summary>
    ''' Filter fragments that are kept apart, so each criterion can be changed on its own before
    ''' they are joined into one filter.
    ''' </summary>
    Private strFiltro, strFilNombre, strFilTip, strFilGpo, strFilCam, strFilMes As String
    Private strFilSel, strFilMov, strFilFecha, strFilRad, strFilImp, strMsg, strFiltroA As String
    Private strFilAlo, strFilAld, strFilZro, strFilNum As String
    ''' <summary>
    ''' These strings and the Date fields below are separate. A Date field starts at
    ''' DateTime.MinValue, not Nothing, so an unset date can only be detected by comparing against
    ''' that value.
    ''' </summary>
    Private strFechaIni, strFechaFin As String
    Private datFecha1, datFecha2 As Date
    Private strFec1, strFec2 As String
    Private strNomAlm, strNomNum, strNomAlmD As String
    Private strReg As String
    Private strCve As String
    Private strFilAlm As String
    Private strMes As String
    Private strFilSta As String
    Private strDes As String
    ''' <summary>
    ''' Scalar Decimal accumulators, all starting at 0 and shared by whichever methods update them.
    ''' </summary>
    Private decSubtotal, decTotal, decInvIni, decInvFin, decCom As Decimal
    Private decFac, decPor, decCto, decCanAlm, decCtoAlm As Decimal
    Private decTem As Decimal
    ''' <summary>
    ''' A VB array declared with bound 13 has fourteen elements, indexed 0 through 13. For example,
    ''' vCan(13) is valid and vCan(14) throws IndexOutOfRangeException. All eight arrays share this
    ''' size, and each element starts at 0.
    ''' </summary>
    Private vCan(13), vImp(13), vInvIni(13), vInvFin(13), vCom(13) As Decimal
    Private vCto(13), vFac(13), vCtoVta(13) As Decimal
    Private strVecGpo As String
    Private strVecAlm As String
    Private strScv As String


    ''' <summary>
    ''' Declared without New, so all three fields are Nothing until assigned. By default, closing
    ''' the BinaryReader also closes the FileStream it reads from.
    ''' </summary>
    Private Dg As DataGridTableStyle
    Private fs As FileStream
    Private br As BinaryReader

End Class
