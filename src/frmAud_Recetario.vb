' Sets up a Windows Forms window with a toolbar, a name text box, a logo picture box and a
' DataGrid whose columns use DataGridTextBoxColumnNoActiveCell, and declares the state that the
' form's other members share. The constructor runs InitializeComponent first, and Dispose releases
' the designer's component container before calling the base form. Most fields come in matched
' sets for each data source: a SqlConnection, a SqlDataAdapter filling a DataSet, a DataTable with
' a DataView over it, and a query string. Keys, filters, loop counters, images and decimal cost
' figures are also kept at class level, so their values carry over between method calls.
Option Explicit On 

Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class frmAud_Recetario
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The controls declared below stay Nothing until InitializeComponent creates them, so any
    ''' setup that touches them must come after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, when disposing is True, because on
        ' the finalizer path other managed objects may already have been collected.
        If disposing Then
            ' The container stays Nothing when the designer has created no components that need
            ' it, so it is checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form's cleanup runs on both paths, whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses in the class bind to their events.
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdIns As System.Windows.Forms.DataGrid
    Friend WithEvents Nomb As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As DataGridTextBoxColumnNoActiveCell
#End Region


    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Ten separate connections are created here, all closed and without a ConnectionString. Each
    ''' needs a connection string before Open, and keeping them separate lets different sources be
    ''' read without sharing one connection.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection, cnnBDOpeCdx As New SqlConnection, cnnBDOpeBas As New SqlConnection, cnnBDOpeRec As SqlConnection = New SqlConnection
    Dim cnnBDOpeCdxBas As New SqlConnection, cnnBDOpeCdxRec As New SqlConnection, cnnBDOpeCdxRec2 As New SqlConnection
    Dim cnnBDOpeInsBas As New SqlConnection, cnnBDOpeInsRec As New SqlConnection, cnnBDOpeInsPrd As New SqlConnection

    ''' <summary>
    ''' Each group pairs an adapter and command with a DataSet, a DataTable and a DataView, plus a
    ''' string for its SQL text.
    ''' </summary>
    Dim dapTip As New SqlDataAdapter, dasTip As New DataSet, cmdTip As New SqlCommand, strTip As String
    Dim davTip As New DataView, datTip As New DataTable

    ''' <summary>
    ''' The reader is declared without New, so it is Nothing until ExecuteReader assigns it, and it
    ''' keeps its connection busy until it is closed.
    ''' </summary>
    Dim dapBas As New SqlDataAdapter, dasBas As New DataSet, cmdBas As New SqlCommand, darBas As SqlDataReader, strBas As String
    Dim davBas As New DataView, datBas As New DataTable
    Dim dapRec As New SqlDataAdapter, dasRec As New DataSet, cmdRec As New SqlCommand, strRec As String
    Dim davRec As New DataView, datRec As New DataTable

    Dim davCdxBas As New DataView, dapCdxBas As New SqlDataAdapter, dasCdxBas As New DataSet, datCdxBas As New DataTable, strCdxBas As String
    Dim davCdxRec As New DataView, dapCdxRec As New SqlDataAdapter, dasCdxRec As New DataSet, datCdxRec As New DataTable, strCdxRec As String
    Dim davCdxRec2 As New DataView, dapCdxRec2 As New SqlDataAdapter, dasCdxRec2 As New DataSet, datCdxRec2 As New DataTable, strCdxRec2 As String

    Dim dapIns As New SqlDataAdapter, cmdIns As New SqlCommand, darIns As SqlDataReader, dasIns As New DataSet, strIns As String
    Dim davInsBas As New DataView, dapInsBas As New SqlDataAdapter, dasInsBas As New DataSet, datInsBas As New DataTable, strInsBas As String
    Dim davInsRec As New DataView, dapInsRec As New SqlDataAdapter, dasInsRec As New DataSet, datInsRec As New DataTable, strInsRec As String
    Dim davInsPrd As New DataView, dapInsPrd As New SqlDataAdapter, dasInsPrd As New DataSet, datInsPrd As New DataTable, strInsPrd As String
    Dim dapCdx As New SqlDataAdapter, dasCdx As New DataSet, cmdCdx As New SqlCommand, strCdx As String
    Dim davCdx As New DataView, datCdx As New DataTable

    Dim dapCdxCtoUni As New SqlDataAdapter, dasCdxCtoUni As New DataSet, cmdCdxCtoUni As New SqlCommand, strCdxCtoUni As String
    Dim davCdxCtoUni As New DataView, datCdxCtoUni As New DataTable
    Dim dapCdxCtoUni2 As New SqlDataAdapter, dasCdxCtoUni2 As New DataSet, cmdCdxCtoUni2 As New SqlCommand, strCdxCtoUni2 As String
    Dim davCdxCtoUni2 As New DataView, datCdxCtoUni2 As New DataTable

    ''' <summary>
    ''' These forms are created together with this form, so the same instances are reused instead of
    ''' being built on each use.
    ''' </summary>
    Dim frmImp As New frmAud_ImpReportes, frmConGpo As New frmAud_ConsultaGrupos, frmConSel As New frmAud_ConsultaSelecciones
    Dim frmConIns As New frmAud_ConsultarInsumos, frmConBas As New frmAud_ConsultarBasicos, frmMaxImg As New frmAud_MaxImg
    Dim claCtoBas As New claseCostoBasico, claCtoRec As New claseCostoReceta

    Dim intAut As Int32

    ''' <summary>
    ''' ctrlMenu(2) holds three items, indexes 0 to 2, and intMaxOpc holds that top index.
    ''' </summary>
    Dim ctrlMenu(2) As MenuItem, intMaxOpc As Int32 = 2
    Dim claRegSeg As New claseRegistraSeguridad
    Dim dr1 As DataRow, dr2 As DataRow, dr3 As DataRow, dr4 As DataRow, dr5 As DataRow
    Dim strClaveIns As String, strClaveBas As String, strClaveRec As String, strCveIns As String, strCveBas As String, strCveRec As String, strCveInsBas As String, strNomRec As String, strNomBas As String
    Dim strFiltro As String, strFilNombre As String, strFilTip As String, strFilGpo As String, strFilSel As String, strFilIns As String, strFilPorCto As String, strFilTipRec As String
    Dim strFilRad As String
    Dim intI As Int32, intJ As Int32, intK As Int32, intRec As Int32, intII As Int32, intJJ As Int32, intReg As Int32, intIdxRec As Int32, intIdxBas As Int32, strNomIns As String
    Dim strGpoSel As String, strNomImg As String, strNomJpgBas As String, strNomJpgRec As String, strMsg As String
    Dim imgImagenRec As System.Drawing.Image, imgImagenBas As System.Drawing.Image
    ''' <summary>
    ''' These flags start as False until code sets them.
    ''' </summary>
    Dim bolExisteIns As Boolean, BolExisteBas As Boolean, bolLoad As Boolean, bolInsPrd As Boolean
    ''' <summary>
    ''' Decimal keeps cost and price arithmetic in base ten, which avoids the binary rounding of
    ''' Double. Every one of these fields starts at zero.
    ''' </summary>
    Dim decCtoBas As Decimal, decCtoRec As Decimal, decCan As Decimal, decPco As Decimal, decPan As Decimal, decFco As Decimal, decCtoDir As Decimal, decManInt As Decimal, decUsoHer As Decimal, decCtoInd As Decimal, decCtoUni As Decimal, decPorCto1 As Decimal, decPorCto2 As Decimal
    Dim decCtoMap As Decimal, decCtoMao As Decimal, decCtoEqu As Decimal, decCto As Decimal, decExt As Decimal, decPde As Decimal, decFr As Decimal, decPmi As Decimal, decPreVta As Decimal
    ''' <summary>
    ''' The stream and reader start as Nothing. Once assigned, they hold the file open until they
    ''' are closed.
    ''' </summary>
    Dim fs As System.IO.FileStream
    Dim br As System.IO.BinaryReader
    Dim Respuesta As Object

End Class
