' Stand-in for the Crystal Reports engine and viewer (a renderer that can't be had here). It renders no
' layout: the viewer lists the report's parameters and the rows of its data source, so the user sees
' the figures the form computed. Only the members the program calls are here.

Namespace Global.CrystalDecisions.Shared
End Namespace

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Implements IDisposable

        Public ReadOnly Property Parametros As New Dictionary(Of String, Object)
        Public Property Origen As Object
        Public Property Archivo As String

        Public Sub SetDataSource(ByVal dataSet As Object)
            Origen = dataSet
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            Parametros(name) = val
        End Sub

        Public Sub Load(ByVal filename As String)
            Archivo = filename
        End Sub

        ' No printer here: printing hands the report to nothing.
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ReportClass
        Inherits ReportDocument
    End Class

End Namespace

Namespace Global.CrystalDecisions.Windows.Forms

    Public Class PageView
        Inherits UserControl
    End Class

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly pvPagina As New PageView With {.Dock = DockStyle.Fill}
        Private ReadOnly tabPaginas As New TabControl With {.Dock = DockStyle.Fill}
        Private ReadOnly pagReporte As New TabPage("Reporte")
        Private ReadOnly lstParametros As New ListBox With {.Dock = DockStyle.Top, .Height = 110}
        Private ReadOnly grdDatos As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
        Private objReporte As Object

        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property SelectionFormula As String
        Public Property ShowCloseButton As Boolean
        Public Property ShowGroupTreeButton As Boolean
        Public Property ShowRefreshButton As Boolean
        Public Property ViewTimeSelectionFormula As String

        Public Sub New()
            pagReporte.Controls.Add(grdDatos)
            pagReporte.Controls.Add(lstParametros)
            tabPaginas.TabPages.Add(pagReporte)
            pvPagina.Controls.Add(tabPaginas)
            Controls.Add(pvPagina)
        End Sub

        Public Property ReportSource As Object
            Get
                Return objReporte
            End Get
            Set(ByVal value As Object)
                objReporte = value
                lstParametros.Items.Clear()
                grdDatos.DataSource = Nothing
                Dim rptReporte = TryCast(value, CrystalReports.Engine.ReportDocument)
                If rptReporte Is Nothing Then Return
                For Each kvpParametro In rptReporte.Parametros
                    lstParametros.Items.Add(kvpParametro.Key & ": " & Convert.ToString(kvpParametro.Value))
                Next
                grdDatos.DataSource = rptReporte.Origen
            End Set
        End Property

        ' Zoom only changes the page scale of a real layout.
        Public Sub Zoom(ByVal zoomLevel As Integer)
        End Sub

    End Class

End Namespace
