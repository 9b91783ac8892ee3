Option Strict On
''' <summary>
''' This preview window picks one of the report objects declared below according to modRep. It fills
''' the report from modDataView and the module values, then shows it or, for cases 28 and 29, can
''' print it.
''' </summary>
Public Class frmAud_ImpReportes

    ''' <summary>
    ''' InitializeComponent must run first so that CrystalReportViewer1 exists before the Load
    ''' handler uses it.
    ''' </summary>
    Public Sub New()
        ' VB runs the field initializers of this class right after MyBase.New returns and before
        ' InitializeComponent. So every report object declared below, and the DataView and
        ' DataTables, are built here. They exist before the viewer control is created.
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' Every report object is created with the form, whether or not it is used. Only the one chosen
    ''' by modRep, plus 68 or 69 through mZro, is ever bound and shown.
    ''' </summary>
    Dim cyrReporte1 As New cyrVtaTotDia
    ''' <summary>
    ''' Each numbered report field belongs to the Case of the same number in ExhibeReporte, so
    ''' cyrReporte2 is bound only by Case 2. The exceptions are 68 and 69, which are bound inside
    ''' Cases 50 and 54. Adding a report means adding both a field and a matching Case.
    ''' </summary>
    Dim cyrReporte2 As New cyrVtaTotDiaGraf
    Dim cyrReporte3 As New cyrVtaAnual
    Dim cyrReporte4 As New cyrVtaAnualConc
    Dim cyrReporte5 As New cyrVtaAnualConcGraf
    Dim cyrReporte6 As New cyrVtaAnualConcGraf2
    Dim cyrReporte7 As New cyrGrupos
    Dim cyrReporte8 As New cyrSelecciones
    Dim cyrReporte9 As New cyrInsumos
    Dim cyrReporte10 As New cyrInsumosSolPre
    Dim cyrReporte11 As New cyrInsumos2
    Dim cyrReporte12 As New cyrInsumosSolPre2
    Dim cyrReporte13 As New cyrBasicos
    Dim cyrReporte14 As New cyrBasicoRecetas
    Dim cyrReporte15 As New cyrBasicos2
    Dim cyrReporte16 As New cyrBasicoRecetas2
    Dim cyrReporte17 As New cyrBasicoRecetas3
    Dim cyrReporte18 As New cyrBasicoRecetas4
    Dim cyrReporte19 As New cyrSubCta
    ''' <summary>
    ''' cyrReporte20 takes the largest header parameter set in the form: company, Domicilio,
    ''' Colonia, Ciudad, Rfc, Folio, FechaImpresion, Status, Moneda and Ano. Only cyrReporte24
    ''' shares the first seven of these names.
    ''' </summary>
    Dim cyrReporte20 As New cyrEdoResAnu
    Dim cyrReporte21 As New cyrEdoResGraf1
    Dim cyrReporte22 As New cyrEdoResGraf2
    Dim cyrReporte23 As New cyrSitFinGraf2
    Dim cyrReporte24 As New cyrBalGrlC
    Dim cyrReporte25 As New cyrAlmacen
    Dim cyrReporte26 As New cyrRecetasVerificar
    Dim cyrReporte27 As New cyrRecetasVerificar2
    ''' <summary>
    ''' Cases 28 and 29 use a plain ReportDocument because their layout is read from an .rpt file at
    ''' run time rather than compiled into a class.
    ''' </summary>
    Dim cyrReporte28 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim cyrReporte29 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' cyrReporte30 never receives a data source. Everything it shows comes from its seventeen
    ''' SetParameterValue calls in Case 30, so each of those parameter names must exist in the
    ''' layout.
    ''' </summary>
    Dim cyrReporte30 As New cyrAuditoria
    Dim cyrReporte31 As New cyrFecSup
    Dim cyrReporte32 As New cyrGrafFecSup
    Dim cyrReporte33 As New cyrGrafFecSup2
    Dim cyrReporte34 As New cyrFecCat
    Dim cyrReporte35 As New cyrGrafFecCat
    Dim cyrReporte36 As New cyrGrafFecCat2
    Dim cyrReporte37 As New cyrFecSub
    Dim cyrReporte38 As New cyrGrafFecSub
    Dim cyrReporte39 As New cyrGrafFecSub2
    Dim cyrReporte40 As New cyrFecPlu
    Dim cyrReporte41 As New cyrGrafFecPlu
    Dim cyrReporte42 As New cyrGrafFecPlu2
    Dim cyrReporte43 As New cyrFecPlu1
    Dim cyrReporte44 As New cyrFecPluc1
    Dim cyrReporte45 As New cyrFecPlu2
    Dim cyrReporte46 As New cyrFecPluc2
    Dim cyrReporte47 As New cyrFecPlu3
    Dim cyrReporte48 As New cyrFecPluc3
    Dim cyrReporte49 As New cyrFecPluc4
    ''' <summary>
    ''' cyrReporte50 is the mZro = 0 layout of Case 50. Its alternative is cyrReporte68, which
    ''' receives exactly the same two parameters.
    ''' </summary>
    Dim cyrReporte50 As New cyrExistencias
    Dim cyrReporte51 As New cyrZonas
    Dim cyrReporte52 As New cyrGpoIng
    Dim cyrReporte53 As New cyrGpoCom
    Dim cyrReporte54 As New cyrExistencias2
    Dim cyrReporte55 As New cyrProveedores
    Dim cyrReporte56 As New cyrProveedores2
    Dim cyrReporte57 As New cyrClientes
    Dim cyrReporte58 As New cyrClientes2
    Dim cyrReporte59 As New cyrRotacion
    Dim cyrReporte60 As New cyrRotacion2
    Dim cyrReporte61 As New cyrInvFisicoAnual
    Dim cyrReporte62 As New cyrInvFisicoAnualImp
    ''' <summary>
    ''' cyrReporte63 and cyrReporte64 get only parameters, in identical order, and no SetDataSource
    ''' call. Any column fields in these layouts therefore get no rows from this form.
    ''' </summary>
    Dim cyrReporte63 As New cyrCtoVtaAnu
    Dim cyrReporte64 As New cyrCtoVtaMes
    Dim cyrReporte65 As New cyrCtoVenAnual
    Dim cyrReporte66 As New cyrCtoVtaGraf
    Dim cyrReporte67 As New cyrLocs
    ''' <summary>
    ''' This field is bound only from Case 50 when mZro is 1, never from a Case 68 of its own.
    ''' </summary>
    Dim cyrReporte68 As New cyrExistenciasZro
    ''' <summary>
    ''' This field is bound only from Case 54 when mZro is 1. The Case 69 label in ExhibeReporte is
    ''' empty.
    ''' </summary>
    Dim cyrReporte69 As New cyrExistencias2Zro
    Dim cyrReporte70 As New cyrPlus
    Dim cyrReporte71 As New cyrTerminalesPos
    Dim cyrReporte72 As New cyrAnvAnuTot
    Dim cyrReporte73 As New cyrListadoInvFis3
    Dim cyrReporte74 As New cyrFugAnuTot
    Dim cyrReporte75 As New cyrFugAnuTot2
    Dim cyrReporte76 As New cyrAnvDiaTot
    Dim cyrReporte77 As New cyrComprasPorIns
    Dim cyrReporte78 As New cyrComprasPorPrv
    Dim cyrReporte79 As New cyrCompraAnualPorInsumo
    Dim cyrReporte80 As New cyrCompraAnualPorInsumo2
    Dim cyrReporte81 As New cyrCatSup
    Dim cyrReporte82 As New cyrCatCat
    Dim cyrReporte83 As New cyrCatSub
    Dim cyrReporte84 As New cyrCatPlus
    Dim cyrReporte85 As New cyrComAnu
    Dim cyrReporte86 As New cyrCompraAnualPorProveedor
    Dim cyrReporte87 As New cyrPrvPorIns
    Dim cyrReporte88 As New cyrInsPorPrv
    Dim cyrReporte89 As New cyrCambiosEnCostos2
    Dim cyrReporte90 As New cyrRepSeguridad
    Dim cyrReporte91 As New cyrRepUsuarios
    Dim cyrReporte92 As New cyrRecetasMargen
    Dim cyrReporte93 As New cyrRecetasMargen2
    Dim cyrReporte94 As New cyrComprasPorInsRes
    Dim cyrReporte95 As New cyrComprasPorPrvRes
    ''' <summary>
    ''' Most cases reassign davCdx to modDataView before converting. Because DataView is a reference
    ''' type, davCdx then points at the caller's view itself, and its RowFilter and Sort decide the
    ''' rows copied. The empty view created here is only what davCdx holds before that assignment.
    ''' </summary>
    Dim davCdx As New DataView
    ''' <summary>
    ''' The DataTable created here is replaced by the first call to Convierte_DataView_en_Tabla.
    ''' From then on datTabla always refers to the newest clone, and that clone is the object handed
    ''' to SetDataSource.
    ''' </summary>
    Dim datTabla As New DataTable
    Dim datTabla2 As New DataTable
    Dim datTabla3 As New DataTable
    ''' <summary>
    ''' intI is a field, so it keeps its value after the copy loop ends. A For loop leaves its
    ''' counter at limit plus one, so copying 3 rows leaves intI at 3, and an empty view leaves it
    ''' at 0.
    ''' </summary>
    Dim intI As Integer
    ''' <summary>
    ''' Only Cases 20, 21 and 22 write strMon. Each writes it in both branches of its If before
    ''' passing it as Moneda, so no value from an earlier showing can reach a report.
    ''' </summary>
    Dim strMon As String
    Dim strFactura As String        ' Path de la factura
    ''' <summary>
    ''' strPF first holds the processor architecture string and is then overwritten with a Program
    ''' Files path in the same Load handler. Until Load runs it is Nothing, and Cases 28 and 29 read
    ''' it.
    ''' </summary>
    Dim strPF As String             ' Variable para el Path de Archivos de Programa
    ''' <summary>
    ''' strDirSie and strDirPru are added to strPF to form the folder of the runtime recipe layouts.
    ''' Each value begins with a backslash, because strPF has none at the end.
    ''' </summary>
    Dim strDirSie As String = "\Sistemas SIERRA"
    Dim strDirFac As String = "\Ordenes de Compra\Reps"
    ''' <summary>
    ''' strRep holds the full .rpt path built in Case 28 or 29. For example, with strPF "P",
    ''' modVecRep "AB" and modForRep "0", Case 29 builds "P\Sistemas
    ''' SIERRA\Costos\Reps\RecetaSPA.rpt".
    ''' </summary>
    Dim strRep As String
    Dim NumRep As String
    ''' <summary>
    ''' This is the last folder segment before the file name in cases 28 and 29.
    ''' </summary>
    Dim strDirPru As String = "\Costos\Reps"

    ''' <summary>
    ''' strPF must be set before ExhibeReporte, because cases 28 and 29 build file paths from it.
    ''' </summary>
    Private Sub frmAud_ImpReportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Under WOW64, a 32-bit process reads "x86" here, while a 64-bit process reads "AMD64".
        ' Both branches therefore resolve to the 32-bit Program Files folder on 64-bit Windows,
        ' where the recipe layouts for cases 28 and 29 are looked up. Any other architecture
        ' string falls to the plain programfiles variable.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' If the architecture variable is missing, GetEnvironmentVariable returns Nothing. VB's =
        ' operator treats Nothing as an empty string, so the comparison is False and the Else
        ' branch runs.
        If strPF = "AMD64" Then
            ' If this variable is absent, strPF becomes Nothing. The & operator treats Nothing as
            ' an empty string, so the paths in Cases 28 and 29 would then begin directly with
            ' "\Sistemas SIERRA".
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            ' Environment variable names on Windows are matched without regard to case, so the
            ' lower-case "programfiles" still finds the ProgramFiles value. The value returned has
            ' no trailing backslash.
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' The wait cursor covers the whole report build. ExhibeReporte sets it again and restores
        ' Default itself, so this line and the one after it only matter if ExhibeReporte leaves
        ' early.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' ExhibeReporte runs inside Load, before the window is first painted, so the viewer
        ' already has its ReportSource when the form appears. In the direct-print path of Cases 28
        ' and 29, Me.Close is called while this Load handler is still on the stack.
        ExhibeReporte()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub frmAud_ImpReportes_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub
    ' The callers show the same instance again for every print, so the report documents are
    ' released only when the form itself is disposed.
    Private Sub frmAud_ImpReportes_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' The GetFields flags select private instance fields declared in this class only. That
        ' covers every report field above without naming any of them, so a new cyrReporte field is
        ' disposed with no further change here.
        For Each fld As System.Reflection.FieldInfo In Me.GetType().GetFields(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.DeclaredOnly)
            ' TryCast yields Nothing for fields of any other type, such as the DataView, the
            ' DataTables and the strings, and for fields that hold Nothing. Only report documents
            ' reach the Dispose call.
            Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(fld.GetValue(Me), CrystalDecisions.CrystalReports.Engine.ReportDocument)
            ' Dispose runs on every report object, including those never loaded, bound or shown.
            ' After this the report fields must not be used, for example by a handler that fires
            ' late.
            If rpt IsNot Nothing Then rpt.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' This fills and shows the report selected by modRep. Each case follows the same steps: copy
    ''' the shared DataView into datTabla, bind it, set the report's parameters, and give the report
    ''' to the viewer. A failure inside a case shows a message box and leaves the viewer empty or
    ''' showing whatever it had before.
    ''' </summary>
    Private Sub ExhibeReporte()
        ' The wait cursor goes up before any report is loaded or bound, which is where the time is
        ' spent. The last line of this method puts it back to Default.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' modRep picks a single report for each showing of the form. A value that matches no Case
        ' leaves the viewer empty and shows no message.
        Select Case modRep
            ' Cases 1 and 2 are the only ones that pass a "DiaSem" parameter, taken from
            ' modDiaSem. They pass it alongside the date range they rebuild in modFechas.
            Case 1
                Try
                    ' This assignment copies the reference, not the rows. Any RowFilter or Sort
                    ' the caller set on modDataView is what decides which rows, and in which
                    ' order, the next call copies.
                    davCdx = modDataView
                    ' The conversion must come before SetDataSource, because SetDataSource
                    ' receives the datTabla this call creates. In the reverse order the report
                    ' would be bound to the previous table, or to the empty table made when the
                    ' form was built.
                    Convierte_DataView_en_Tabla()
                    ' The report is bound to the copied table, not to the view. Changing the
                    ' filter on modDataView after this point does not change the rows this report
                    ' already holds.
                    cyrReporte1.SetDataSource(datTabla)
                    ' modFechas is shared and is overwritten here. For example, modFec1 = "A" and
                    ' modFec2 = "B" give "Ventas Del A al B". Later reads of modFechas, including
                    ' cases 43 to 49, see this text.
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    ' NombreEmpresa is set in every case that binds or prints a report, Case 30
                    ' and Cases 63 and 64 included. It is the one parameter that all the layouts
                    ' here have in common.
                    cyrReporte1.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Cases 1 and 2 pass modFechas untrimmed. Cases 31 to 42 build the same text
                    ' and pass it through Trim.
                    cyrReporte1.SetParameterValue("RangoFechas", modFechas)
                    cyrReporte1.SetParameterValue("DiaSem", modDiaSem)
                    ' The data source and every parameter are set before the report is handed to
                    ' the viewer, so the first render already uses them. Every parameter the
                    ' report defines needs a value, or the viewer prompts for it.
                    CrystalReportViewer1.ReportSource = cyrReporte1
                    ' Zoom(1) fits the page width to the viewer. Zoom(2) would show the whole
                    ' page.
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    ' ex.Message is already a String, so ToString returns it unchanged. The box
                    ' carries the caption "Status" with the error icon, and the method goes on to
                    ' reset the cursor.
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 2 binds the same table and the same three parameters as Case 1, only to a
            ' different layout. The other difference is the ConfiguraReporte call after its Try.
            Case 2
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte2.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte2.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte2.SetParameterValue("RangoFechas", modFechas)
                    cyrReporte2.SetParameterValue("DiaSem", modDiaSem)
                    CrystalReportViewer1.ReportSource = cyrReporte2
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ' ConfiguraReporte runs after the Try and outside it, so it runs even when the
                ' report failed to load. Any exception it raises leaves ExhibeReporte and the Load
                ' handler without a message box. Cases 2, 5, 6, 21, 22, 23, 32, 33, 35, 36, 38,
                ' 39, 41, 42, 66 and 85 call it. The other cases keep the standard viewer chrome.
                ConfiguraReporte()
            ' Cases 3 and 4 pass only NombreEmpresa and Titulo, taking the title from modTitRep.
            ' They do not call ConfiguraReporte afterwards.
            Case 3
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte3.SetDataSource(datTabla)
                    cyrReporte3.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte3.SetParameterValue("Titulo", modTitRep)
                    CrystalReportViewer1.ReportSource = cyrReporte3
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 4
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte4.SetDataSource(datTabla)
                    cyrReporte4.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte4.SetParameterValue("Titulo", modTitRep)
                    CrystalReportViewer1.ReportSource = cyrReporte4
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 5 is Case 3's parameter set plus Titulo2, followed by ConfiguraReporte. Case 6
            ' repeats it exactly for a second layout.
            Case 5
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte5.SetDataSource(datTabla)
                    cyrReporte5.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte5.SetParameterValue("Titulo", modTitRep)
                    ' The chart layouts in cases 5 and 6 take a second title from modTitRep2.
                    cyrReporte5.SetParameterValue("Titulo2", modTitRep2)
                    CrystalReportViewer1.ReportSource = cyrReporte5
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 6
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte6.SetDataSource(datTabla)
                    cyrReporte6.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte6.SetParameterValue("Titulo", modTitRep)
                    cyrReporte6.SetParameterValue("Titulo2", modTitRep2)
                    CrystalReportViewer1.ReportSource = cyrReporte6
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Cases 7 and 8 pass only the company name. On failure they show "Error al exhibir
            ' reporte:" followed by Err.Number, a space and Err.Description, in a box titled
            ' "Error".
            Case 7
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte7.SetDataSource(datTabla)
                    cyrReporte7.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte7
                    CrystalReportViewer1.Zoom(1)
                Catch
                    ' A plain Catch still fills the Err object from the exception. Err.Number and
                    ' Err.Description therefore describe the same failure that ex.Message would.
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 8
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte8.SetDataSource(datTabla)
                    cyrReporte8.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte8
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Cases 9 to 12 set the same four parameters and differ in their report object and
            ' their Catch. Cases 9 and 11 show ex.Message, while Cases 10 and 12 show the Err
            ' number and description.
            Case 9
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte9.SetDataSource(datTabla)
                    cyrReporte9.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' "Tipo" is filled from modTip2, and cases 10 to 12 and 56 do the same.
                    cyrReporte9.SetParameterValue("Tipo", modTip2)
                    cyrReporte9.SetParameterValue("Grupo", modGrupo)
                    cyrReporte9.SetParameterValue("NombreGrupo", modNombreGrupo)
                    CrystalReportViewer1.ReportSource = cyrReporte9
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 10
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte10.SetDataSource(datTabla)
                    cyrReporte10.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte10.SetParameterValue("Tipo", modTip2)
                    cyrReporte10.SetParameterValue("Grupo", modGrupo)
                    cyrReporte10.SetParameterValue("NombreGrupo", modNombreGrupo)
                    CrystalReportViewer1.ReportSource = cyrReporte10
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 11
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte11.SetDataSource(datTabla)
                    cyrReporte11.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte11.SetParameterValue("Tipo", modTip2)
                    cyrReporte11.SetParameterValue("Grupo", modGrupo)
                    cyrReporte11.SetParameterValue("NombreGrupo", modNombreGrupo)
                    CrystalReportViewer1.ReportSource = cyrReporte11
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 12
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte12.SetDataSource(datTabla)
                    cyrReporte12.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte12.SetParameterValue("Tipo", modTip2)
                    cyrReporte12.SetParameterValue("Grupo", modGrupo)
                    cyrReporte12.SetParameterValue("NombreGrupo", modNombreGrupo)
                    CrystalReportViewer1.ReportSource = cyrReporte12
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Cases 13 to 18 pass the same NombreEmpresa, Titulo and GpoSel values, each to its
            ' own layout. All six report failures through the Err-based message.
            Case 13
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte13.SetDataSource(datTabla)
                    cyrReporte13.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Cases 13 to 18 use modTit as the title, while cases 3 to 6 use modTitRep.
                    ' The two are separate variables.
                    cyrReporte13.SetParameterValue("Titulo", modTit)
                    ' GpoSel receives modGpoSel unchanged here and in Cases 14 to 18, 26, 27, 92
                    ' and 93. Changing how that value is built affects all of those reports at
                    ' once.
                    cyrReporte13.SetParameterValue("GpoSel", modGpoSel)
                    CrystalReportViewer1.ReportSource = cyrReporte13
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 14
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte14.SetDataSource(datTabla)
                    cyrReporte14.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte14.SetParameterValue("Titulo", modTit)
                    cyrReporte14.SetParameterValue("GpoSel", modGpoSel)
                    CrystalReportViewer1.ReportSource = cyrReporte14
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 15
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte15.SetDataSource(datTabla)
                    cyrReporte15.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte15.SetParameterValue("Titulo", modTit)
                    cyrReporte15.SetParameterValue("GpoSel", modGpoSel)
                    CrystalReportViewer1.ReportSource = cyrReporte15
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 16
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte16.SetDataSource(datTabla)
                    cyrReporte16.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte16.SetParameterValue("Titulo", modTit)
                    cyrReporte16.SetParameterValue("GpoSel", modGpoSel)
                    CrystalReportViewer1.ReportSource = cyrReporte16
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 17
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte17.SetDataSource(datTabla)
                    cyrReporte17.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte17.SetParameterValue("Titulo", modTit)
                    cyrReporte17.SetParameterValue("GpoSel", modGpoSel)
                    CrystalReportViewer1.ReportSource = cyrReporte17
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 18
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte18.SetDataSource(datTabla)
                    cyrReporte18.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte18.SetParameterValue("Titulo", modTit)
                    cyrReporte18.SetParameterValue("GpoSel", modGpoSel)
                    CrystalReportViewer1.ReportSource = cyrReporte18
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 19 passes only NombreEmpresa, so apart from the copied rows the company name is
            ' its only input. Cases 25, 51 to 53, 67, 71, 81 to 84 and 91 follow the same pattern.
            Case 19
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte19.SetDataSource(datTabla)
                    cyrReporte19.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte19
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 20 sets ten parameters, the most of any case that also binds data. Nine of them
            ' come straight from module values, and Moneda is derived from modMon just above.
            Case 20
                Try
                    ' The comparison is with the text "1". Any other value, including Nothing,
                    ' leaves Moneda empty.
                    If modMon = "1" Then
                        strMon = "Dólares"
                    Else
                        strMon = ""
                    End If
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte20.SetDataSource(datTabla)
                    cyrReporte20.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte20.SetParameterValue("Domicilio", modDom)
                    cyrReporte20.SetParameterValue("Colonia", modCol)
                    cyrReporte20.SetParameterValue("Ciudad", modCiu)
                    cyrReporte20.SetParameterValue("Rfc", modRfc)
                    cyrReporte20.SetParameterValue("Folio", modFolMa)
                    cyrReporte20.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte20.SetParameterValue("Status", modFecSta)
                    ' Moneda receives strMon after the If has set it. For example, modMon "1"
                    ' yields "Dólares", while "0" or an empty modMon yields an empty string.
                    cyrReporte20.SetParameterValue("Moneda", strMon)
                    cyrReporte20.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte20
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 21 has the same modMon test as Case 20 but drops the address fields and Folio.
            ' It adds Titulo from modNomCta and is followed by ConfiguraReporte.
            Case 21
                Try
                    ' This is the same currency rule as case 20.
                    If modMon = "1" Then
                        strMon = "Dólares"
                    Else
                        strMon = ""
                    End If
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte21.SetDataSource(datTabla)
                    cyrReporte21.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte21.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte21.SetParameterValue("Status", modFecSta)
                    ' In this report "Titulo" comes from modNomCta and not from modTit.
                    cyrReporte21.SetParameterValue("Titulo", modNomCta)
                    cyrReporte21.SetParameterValue("Moneda", strMon)
                    cyrReporte21.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte21
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Case 22 matches Case 21 parameter for parameter, except that MesOpeNom from
            ' modPeriodo takes the place of Titulo.
            Case 22
                Try
                    ' This is the same currency rule as case 20.
                    If modMon = "1" Then
                        strMon = "Dólares"
                    Else
                        strMon = ""
                    End If
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte22.SetDataSource(datTabla)
                    cyrReporte22.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte22.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte22.SetParameterValue("Status", modFecSta)
                    ' This layout takes its month label from modPeriodo as it stands, unlike cases
                    ' 23 and 24, which build it from modNomMes and modAno.
                    cyrReporte22.SetParameterValue("MesOpeNom", modPeriodo)
                    cyrReporte22.SetParameterValue("Moneda", strMon)
                    cyrReporte22.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte22
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Case 23 passes no Moneda parameter, so unlike Cases 20 to 22 it has no modMon test.
            ' Its month label is built from two values instead of being read ready-made.
            Case 23
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte23.SetDataSource(datTabla)
                    cyrReporte23.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte23.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte23.SetParameterValue("Status", modFecSta)
                    ' The month label is joined with a single space. For example, modNomMes = "M"
                    ' and modAno = "Y" give "M Y".
                    cyrReporte23.SetParameterValue("MesOpeNom", modNomMes & " " & modAno)
                    ' Ano is passed on its own even though MesOpeNom already ends with the same
                    ' modAno. Both parameters therefore carry the year.
                    cyrReporte23.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte23
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Case 24 builds its month label the same way as Case 23, but it is not followed by
            ' ConfiguraReporte. Its errors go through the plain Catch with Err.
            Case 24
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte24.SetDataSource(datTabla)
                    cyrReporte24.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte24.SetParameterValue("Domicilio", modDom)
                    cyrReporte24.SetParameterValue("Colonia", modCol)
                    cyrReporte24.SetParameterValue("Ciudad", modCiu)
                    cyrReporte24.SetParameterValue("Rfc", modRfc)
                    cyrReporte24.SetParameterValue("Folio", modFolMa)
                    cyrReporte24.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte24.SetParameterValue("Status", modFecSta)
                    ' modMesOpe is passed as it stands. For example, modMesOpe 3, modNomMes "M"
                    ' and modAno "Y" give MesOpeNum 3 and MesOpeNom "M Y".
                    cyrReporte24.SetParameterValue("MesOpeNum", modMesOpe)
                    ' "MesOpeNom" is built the same way as in case 23. The month number is passed
                    ' separately in "MesOpeNum".
                    cyrReporte24.SetParameterValue("MesOpeNom", modNomMes & " " & modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte24
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 25 passes only the company name besides the rows, like Case 19, and reports
            ' errors through Err.
            Case 25
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte25.SetDataSource(datTabla)
                    cyrReporte25.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte25
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Cases 26 and 27 share one parameter set, Titulo, GpoSel and MarTip after the company
            ' name, and both use the plain Catch. Cases 92 and 93 take the same set but catch with
            ' ex.
            Case 26
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte26.SetDataSource(datTabla)
                    cyrReporte26.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte26.SetParameterValue("Titulo", modTit)
                    cyrReporte26.SetParameterValue("GpoSel", modGpoSel)
                    ' "MarTip" is passed from modMarTip. Cases 27, 92 and 93 use the same three
                    ' parameters after NombreEmpresa.
                    cyrReporte26.SetParameterValue("MarTip", modMarTip)
                    CrystalReportViewer1.ReportSource = cyrReporte26
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 27
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte27.SetDataSource(datTabla)
                    cyrReporte27.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte27.SetParameterValue("Titulo", modTit)
                    cyrReporte27.SetParameterValue("GpoSel", modGpoSel)
                    cyrReporte27.SetParameterValue("MarTip", modMarTip)
                    CrystalReportViewer1.ReportSource = cyrReporte27
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 28
                Try
                    davCdx = modDataView
                    ' The rows are copied before the layout file is read. A missing or unreadable
                    ' .rpt therefore makes Load throw after the copy, the Catch shows Err.Number
                    ' and Err.Description, and nothing is shown or printed.
                    Convierte_DataView_en_Tabla()
                    ' The file name is built from fixed folders plus one character picked from
                    ' modVecRep. Mid is 1-based, so modForRep works as a 0-based index into
                    ' modVecRep. For example, modVecRep = "XYZ" and modForRep = "1" pick "Y",
                    ' giving strPF & "\Sistemas SIERRA\Costos\Reps\RecetaCPY.rpt". If the index
                    ' points past the end of modVecRep, Mid returns an empty string and the name
                    ' becomes "RecetaCP.rpt". If modForRep is not numeric, CInt throws and the
                    ' Catch below shows the error.
                    strRep = strPF & strDirSie & strDirPru & "\RecetaCP" & Mid(modVecRep, CInt(modForRep) + 1, 1) & ".rpt"
                    ' Load must run before SetDataSource and SetParameterValue, because both act
                    ' on the report that Load reads from disk. strPF must already hold the Program
                    ' Files folder, which the Load handler sets before calling ExhibeReporte.
                    cyrReporte28.Load(strRep)
                    cyrReporte28.SetDataSource(datTabla)
                    ' This is the only parameter given to the file-based layout. Every other value
                    ' it shows must come from the copied rows or from the file itself.
                    cyrReporte28.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' modExh = 1 shows the report in the viewer. Any other value sends it straight
                    ' to the default printer without showing it.
                    If modExh = 1 Then
                        CrystalReportViewer1.ReportSource = cyrReporte28
                        CrystalReportViewer1.Zoom(1)
                    Else
                        ' The arguments ask for one copy, not collated, with start and end page 0.
                        ' In Crystal Reports, 0 and 0 mean every page. The form closes once
                        ' PrintToPrinter returns, and the viewer never receives this report.
                        cyrReporte28.PrintToPrinter(1, False, 0, 0)
                        ' Me.Close is reached only if PrintToPrinter returned without throwing. A
                        ' failed print instead goes to the Catch, which shows the message and
                        ' leaves the form open with an empty viewer.
                        Me.Close()
                    End If
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 29
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    ' This is the same naming rule as case 28, with the "RecetaSP" prefix. It uses
                    ' the same modVecRep character, so both recipe layouts need a file for each
                    ' character that modVecRep can hold.
                    strRep = strPF & strDirSie & strDirPru & "\RecetaSP" & Mid(modVecRep, CInt(modForRep) + 1, 1) & ".rpt"
                    ' The document read from disk stays loaded in cyrReporte29 until the Disposed
                    ' handler releases it with the other report fields.
                    cyrReporte29.Load(strRep)
                    cyrReporte29.SetDataSource(datTabla)
                    cyrReporte29.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' As in case 28, 1 previews and any other value prints and closes.
                    If modExh = 1 Then
                        CrystalReportViewer1.ReportSource = cyrReporte29
                        CrystalReportViewer1.Zoom(1)
                    Else
                        cyrReporte29.PrintToPrinter(1, False, 0, 0)
                        Me.Close()
                    End If
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 30
                Try
                    ' This audit summary is built only from parameters. No DataView is read, and
                    ' no data source is set.
                    cyrReporte30.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Most values go to a parameter of almost the same name. The exceptions are
                    ' modAli, modBeb and modTotRec, which fill RecAli, RecBeb and RecTot.
                    cyrReporte30.SetParameterValue("RecPv", modRecPv)
                    cyrReporte30.SetParameterValue("RecMc", modRecMc)
                    cyrReporte30.SetParameterValue("RecMin", modRecMin)
                    cyrReporte30.SetParameterValue("RecMax", modRecMax)
                    cyrReporte30.SetParameterValue("Plus", modPlus)
                    cyrReporte30.SetParameterValue("InsMp", modInsMp)
                    cyrReporte30.SetParameterValue("InsMo", modInsMo)
                    cyrReporte30.SetParameterValue("InsEq", modInsEq)
                    cyrReporte30.SetParameterValue("Bas", modBas)
                    cyrReporte30.SetParameterValue("RecAli", modAli)
                    cyrReporte30.SetParameterValue("RecBeb", modBeb)
                    cyrReporte30.SetParameterValue("RecTot", modTotRec)
                    cyrReporte30.SetParameterValue("TotPlus", modTotPlus)
                    cyrReporte30.SetParameterValue("PctoMin", modPctoMin)
                    cyrReporte30.SetParameterValue("PctoMax", modPctoMax)
                    cyrReporte30.SetParameterValue("RecVer", modRecVer)
                    cyrReporte30.SetParameterValue("InsTot", modInsTot)
                    CrystalReportViewer1.ReportSource = cyrReporte30
                    CrystalReportViewer1.Zoom(1)
                Catch
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Cases 31 to 42 all rebuild modFechas and pass it trimmed. Cases 32, 33, 35, 36, 38,
            ' 39, 41 and 42 then call ConfiguraReporte, while 31, 34, 37 and 40 keep the standard
            ' viewer.
            Case 31
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte31.SetDataSource(datTabla)
                    ' Example: modFec1 " A" and modFec2 "B " build "Ventas Del  A al B ", which
                    ' Trim turns into "Ventas Del  A al B". The double space after "Del" remains,
                    ' because only the two ends of the text are trimmed.
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte31.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Trim removes only leading and trailing spaces. The only spaces it can remove
                    ' come from the start of modFec1 or the end of modFec2.
                    cyrReporte31.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte31
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 32
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte32.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte32.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte32.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte32
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 33
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte33.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte33.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte33.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte33
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 34
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte34.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte34.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte34.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte34
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 35
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte35.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte35.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte35.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte35
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 36
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte36.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte36.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte36.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte36
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 37
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte37.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte37.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte37.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte37
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 38
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte38.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte38.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte38.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte38
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 39
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte39.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte39.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte39.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte39
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 40
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte40.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte40.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte40.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte40
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 41
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte41.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte41.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte41.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte41
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 42
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte42.SetDataSource(datTabla)
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    cyrReporte42.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte42.SetParameterValue("RangoFechas", modFechas.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte42
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 43
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte43.SetDataSource(datTabla)
                    cyrReporte43.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Cases 43 to 49 read modFechas without building it. They print whatever text
                    ' was last assigned to it, in this form or elsewhere. modFechas and modTit
                    ' must not be Nothing, since Trim is called on both.
                    cyrReporte43.SetParameterValue("RangoFechas", modFechas.Trim)
                    ' Categoria receives modTit trimmed, while Cases 13 to 18 pass the same modTit
                    ' untrimmed as Titulo. For example, modTit "X  " gives Categoria "X" but
                    ' Titulo "X  ".
                    cyrReporte43.SetParameterValue("Categoria", modTit.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte43
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 44
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte44.SetDataSource(datTabla)
                    cyrReporte44.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte44.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte44.SetParameterValue("Categoria", modTit.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte44
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 45
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte45.SetDataSource(datTabla)
                    cyrReporte45.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte45.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte45.SetParameterValue("Categoria", modTit.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte45
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 46
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte46.SetDataSource(datTabla)
                    cyrReporte46.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte46.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte46.SetParameterValue("Categoria", modTit.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte46
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 47
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte47.SetDataSource(datTabla)
                    cyrReporte47.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte47.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte47.SetParameterValue("Categoria", modTit.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte47
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 48
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte48.SetDataSource(datTabla)
                    cyrReporte48.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte48.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte48.SetParameterValue("Categoria", modTit.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte48
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 49
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte49.SetDataSource(datTabla)
                    cyrReporte49.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte49.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte49.SetParameterValue("Categoria", modTit.Trim)
                    CrystalReportViewer1.ReportSource = cyrReporte49
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 50
                ' mZro chooses between two layouts for the same data. 0 uses cyrReporte50 and 1
                ' uses cyrReporte68. Any other value leaves the viewer empty and shows no message.
                Select Case mZro
                    Case 0
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte50.SetDataSource(datTabla)
                            cyrReporte50.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Both mZro branches pass the same two values, so switching mZro
                            ' changes only the layout, not the data or parameters.
                            cyrReporte50.SetParameterValue("Filtros", modFiltros)
                            CrystalReportViewer1.ReportSource = cyrReporte50
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            ' This branch catches ex but builds its message from Err, which holds
                            ' the same exception.
                            System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte68.SetDataSource(datTabla)
                            cyrReporte68.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte68.SetParameterValue("Filtros", modFiltros)
                            CrystalReportViewer1.ReportSource = cyrReporte68
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                        End Try
                End Select
            ' Cases 51 to 53 pass only the company name. They catch ex but build their message
            ' from Err.
            Case 51
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte51.SetDataSource(datTabla)
                    cyrReporte51.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte51
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 52
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte52.SetDataSource(datTabla)
                    cyrReporte52.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte52
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 53
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte53.SetDataSource(datTabla)
                    cyrReporte53.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte53
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 54
                ' The same switch applies here. 0 uses cyrReporte54, 1 uses cyrReporte69, and any
                ' other value shows nothing.
                Select Case mZro
                    Case 0
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte54.SetDataSource(datTabla)
                            cyrReporte54.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte54.SetParameterValue("Filtros", modFiltros)
                            CrystalReportViewer1.ReportSource = cyrReporte54
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte69.SetDataSource(datTabla)
                            cyrReporte69.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte69.SetParameterValue("Filtros", modFiltros)
                            CrystalReportViewer1.ReportSource = cyrReporte69
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                        End Try
                End Select
            Case 55
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte55.SetDataSource(datTabla)
                    cyrReporte55.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Group and selection are passed as both codes and names, four parameters in
                    ' all.
                    cyrReporte55.SetParameterValue("Gpo", modGpo)
                    cyrReporte55.SetParameterValue("NomGpo", modNomGpo)
                    cyrReporte55.SetParameterValue("Sel", modSel)
                    cyrReporte55.SetParameterValue("NomSel", modNomSel)
                    CrystalReportViewer1.ReportSource = cyrReporte55
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 56
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte56.SetDataSource(datTabla)
                    cyrReporte56.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte56.SetParameterValue("Tipo", modTip2)
                    cyrReporte56.SetParameterValue("Grupo", modGrupo)
                    ' This is the only case that passes modClasif. Otherwise it has the same Tipo,
                    ' Grupo and NombreGrupo set as cases 9 to 12.
                    cyrReporte56.SetParameterValue("Clasif", modClasif)
                    cyrReporte56.SetParameterValue("NombreGrupo", modNombreGrupo)
                    CrystalReportViewer1.ReportSource = cyrReporte56
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 57
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte57.SetDataSource(datTabla)
                    cyrReporte57.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' "Titulo" receives modFiltro here, which is a different variable from
                    ' modFiltros used by other cases.
                    cyrReporte57.SetParameterValue("Titulo", modFiltro)
                    CrystalReportViewer1.ReportSource = cyrReporte57
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 58
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte58.SetDataSource(datTabla)
                    cyrReporte58.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' This has the same source as case 57: "Titulo" comes from modFiltro.
                    cyrReporte58.SetParameterValue("Titulo", modFiltro)
                    CrystalReportViewer1.ReportSource = cyrReporte58
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Cases 59 and 60 add MsgVta from modMsgVta next to Filtros. Case 63 fills its own
            ' MsgVentas parameter from a different variable, mMsgVta.
            Case 59
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte59.SetDataSource(datTabla)
                    cyrReporte59.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte59.SetParameterValue("Filtros", modFiltros)
                    cyrReporte59.SetParameterValue("MsgVta", modMsgVta)
                    CrystalReportViewer1.ReportSource = cyrReporte59
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 60
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte60.SetDataSource(datTabla)
                    cyrReporte60.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte60.SetParameterValue("Filtros", modFiltros)
                    cyrReporte60.SetParameterValue("MsgVta", modMsgVta)
                    CrystalReportViewer1.ReportSource = cyrReporte60
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Cases 61 and 62 pass the same three values, NombreEmpresa, Mes and Filtros, in the
            ' same order, each to its own layout.
            Case 61
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte61.SetDataSource(datTabla)
                    cyrReporte61.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' "Mes" receives modMesOpe, the same value passed as "MesOpeNum" in case 24.
                    cyrReporte61.SetParameterValue("Mes", modMesOpe)
                    cyrReporte61.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte61
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 62
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte62.SetDataSource(datTabla)
                    cyrReporte62.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte62.SetParameterValue("Mes", modMesOpe)
                    cyrReporte62.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte62
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 63
                Try
                    davCdx = modDataView
                    ' No data source is bound in this branch. The report gets only the figures
                    ' passed as parameters: opening and closing inventory, purchases, sales, cost
                    ' of sales, percentages and messages.
                    cyrReporte63.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte63.SetParameterValue("Filtros", modFiltros)
                    ' The amounts are passed as given. Porc and PorcFac come ready from mstrPor
                    ' and mstrPorFac, and this form computes no value from the figures passed
                    ' beside them.
                    cyrReporte63.SetParameterValue("InvIni", mdecInvIni)
                    cyrReporte63.SetParameterValue("Compras", mdecCom)
                    cyrReporte63.SetParameterValue("InvFin", mdecInvFin)
                    cyrReporte63.SetParameterValue("Ventas", mdecFac)
                    cyrReporte63.SetParameterValue("CtoVta", mdecCto)
                    cyrReporte63.SetParameterValue("Porc", mstrPor)
                    cyrReporte63.SetParameterValue("CtoVtaFac", mdecCtoFac)
                    cyrReporte63.SetParameterValue("PorcFac", mstrPorFac)
                    cyrReporte63.SetParameterValue("MsgVentas", mMsgVta)
                    cyrReporte63.SetParameterValue("MsgCtoVtaFac", mMsgCtoVtaFac)
                    CrystalReportViewer1.ReportSource = cyrReporte63
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    ' Cases 63 and 64 both report failures with ex.Message under the caption
                    ' "Error".
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 64
                Try
                    davCdx = modDataView
                    ' This has the same parameter set as case 63. No data source is bound here
                    ' either.
                    cyrReporte64.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte64.SetParameterValue("Filtros", modFiltros)
                    cyrReporte64.SetParameterValue("InvIni", mdecInvIni)
                    cyrReporte64.SetParameterValue("Compras", mdecCom)
                    cyrReporte64.SetParameterValue("InvFin", mdecInvFin)
                    cyrReporte64.SetParameterValue("Ventas", mdecFac)
                    cyrReporte64.SetParameterValue("CtoVta", mdecCto)
                    cyrReporte64.SetParameterValue("Porc", mstrPor)
                    cyrReporte64.SetParameterValue("CtoVtaFac", mdecCtoFac)
                    cyrReporte64.SetParameterValue("PorcFac", mstrPorFac)
                    cyrReporte64.SetParameterValue("MsgVentas", mMsgVta)
                    cyrReporte64.SetParameterValue("MsgCtoVtaFac", mMsgCtoVtaFac)
                    CrystalReportViewer1.ReportSource = cyrReporte64
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 65 adds Filtros to the company name. Cases 73, 77 to 80, 86 to 89, 94 and 95
            ' pass exactly the same two parameters.
            Case 65
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte65.SetDataSource(datTabla)
                    cyrReporte65.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte65.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte65
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 66
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte66.SetDataSource(datTabla)
                    cyrReporte66.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' This report gets the print date, filters, title and year. It is followed by
                    ' ConfiguraReporte like the other chart cases.
                    cyrReporte66.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte66.SetParameterValue("Filtros", modFiltros)
                    cyrReporte66.SetParameterValue("Titulo", modTit)
                    cyrReporte66.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte66
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Case 67 passes only the company name besides the rows and shows the Err-based
            ' message on failure.
            Case 67
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte67.SetDataSource(datTabla)
                    cyrReporte67.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte67
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Reports 68 and 69 are reached only through cases 50 and 54 when mZro is 1. Selecting
            ' 68 or 69 directly leaves the viewer empty.
            Case 68

            Case 69

            ' Case 70 is the only case that reads mSup, mCat, mSub and mPlu. It passes all four
            ' under the short names Sup, Cat, Sub and Plu.
            Case 70
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte70.SetDataSource(datTabla)
                    cyrReporte70.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte70.SetParameterValue("Filtros", modFiltros)
                    ' The four selection levels mSup, mCat, mSub and mPlu are passed separately,
                    ' next to the combined Filtros text.
                    cyrReporte70.SetParameterValue("Sup", mSup)
                    cyrReporte70.SetParameterValue("Cat", mCat)
                    cyrReporte70.SetParameterValue("Sub", mSub)
                    cyrReporte70.SetParameterValue("Plu", mPlu)
                    CrystalReportViewer1.ReportSource = cyrReporte70
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 71 passes only the company name besides the rows.
            Case 71
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte71.SetDataSource(datTabla)
                    cyrReporte71.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte71
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 72
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte72.SetDataSource(datTabla)
                    cyrReporte72.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Cases 72, 74, 75 and 76 pass modFiltros under the parameter name "Filtro"
                    ' and not "Filtros". The name must match the one defined in the report, or
                    ' SetParameterValue throws.
                    cyrReporte72.SetParameterValue("Filtro", modFiltros)
                    ' FecVta and Porc come from modFecVta and modPorc in all four of Cases 72, 74,
                    ' 75 and 76.
                    cyrReporte72.SetParameterValue("FecVta", modFecVta)
                    cyrReporte72.SetParameterValue("Porc", modPorc)
                    cyrReporte72.SetParameterValue("Aju", modAju)
                    cyrReporte72.SetParameterValue("Vnc", modVnc)
                    ' "Iva" receives modDecIva. cyrReporte76, 74 and 75 use the same source under
                    ' the same name.
                    cyrReporte72.SetParameterValue("Iva", modDecIva)
                    ' IvaVnc is set in all four of these cases. VtaNeta, VnetVnc, TotCob and
                    ' VtaBruta appear only in Cases 74 and 75.
                    cyrReporte72.SetParameterValue("IvaVnc", modIvaVnc)
                    CrystalReportViewer1.ReportSource = cyrReporte72
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 73 passes Filtros from modFiltros, not under the name Filtro used by its
            ' neighbours 72 and 74. Each report defines its own name.
            Case 73
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte73.SetDataSource(datTabla)
                    cyrReporte73.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte73.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte73
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 74
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte74.SetDataSource(datTabla)
                    cyrReporte74.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte74.SetParameterValue("Filtro", modFiltros)
                    cyrReporte74.SetParameterValue("FecVta", modFecVta)
                    cyrReporte74.SetParameterValue("Porc", modPorc)
                    cyrReporte74.SetParameterValue("IvaVnc", modIvaVnc)
                    ' Cases 74 and 75 take a larger set of totals than 72 and 76: net sales, gross
                    ' sales, total collected and the adjustment. Each name must match its report
                    ' exactly.
                    cyrReporte74.SetParameterValue("VtaNeta", modVtaNeta)
                    cyrReporte74.SetParameterValue("Vnc", modVnc)
                    ' The parameter is named VnetVnc while the variable is modNetVnc. A text
                    ' search for one spelling will not find the other.
                    cyrReporte74.SetParameterValue("VnetVnc", modNetVnc)
                    cyrReporte74.SetParameterValue("Iva", modDecIva)
                    cyrReporte74.SetParameterValue("TotCob", modTotCob)
                    cyrReporte74.SetParameterValue("Aju", modAju)
                    cyrReporte74.SetParameterValue("VtaBruta", modVtaBruta)
                    CrystalReportViewer1.ReportSource = cyrReporte74
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 75 passes the same twelve parameters as Case 74, from the same variables and in
            ' the same order, to a second layout.
            Case 75
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte75.SetDataSource(datTabla)
                    cyrReporte75.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte75.SetParameterValue("Filtro", modFiltros)
                    cyrReporte75.SetParameterValue("FecVta", modFecVta)
                    cyrReporte75.SetParameterValue("Porc", modPorc)
                    cyrReporte75.SetParameterValue("IvaVnc", modIvaVnc)
                    cyrReporte75.SetParameterValue("VtaNeta", modVtaNeta)
                    cyrReporte75.SetParameterValue("Vnc", modVnc)
                    cyrReporte75.SetParameterValue("VnetVnc", modNetVnc)
                    cyrReporte75.SetParameterValue("Iva", modDecIva)
                    cyrReporte75.SetParameterValue("TotCob", modTotCob)
                    cyrReporte75.SetParameterValue("Aju", modAju)
                    cyrReporte75.SetParameterValue("VtaBruta", modVtaBruta)
                    CrystalReportViewer1.ReportSource = cyrReporte75
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 76 passes the same eight parameters as Case 72, from the same variables and in
            ' the same order.
            Case 76
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte76.SetDataSource(datTabla)
                    cyrReporte76.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte76.SetParameterValue("Filtro", modFiltros)
                    cyrReporte76.SetParameterValue("FecVta", modFecVta)
                    cyrReporte76.SetParameterValue("Porc", modPorc)
                    cyrReporte76.SetParameterValue("Aju", modAju)
                    cyrReporte76.SetParameterValue("Vnc", modVnc)
                    cyrReporte76.SetParameterValue("Iva", modDecIva)
                    cyrReporte76.SetParameterValue("IvaVnc", modIvaVnc)
                    CrystalReportViewer1.ReportSource = cyrReporte76
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 77
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte77.SetDataSource(datTabla)
                    cyrReporte77.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte77.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte77
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 78
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte78.SetDataSource(datTabla)
                    cyrReporte78.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte78.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte78
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Cases 79 and 80 show ex.Message on failure. Cases 77 and 78, which pass the same two
            ' parameters, show the Err-based text.
            Case 79
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte79.SetDataSource(datTabla)
                    cyrReporte79.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte79.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte79
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 80
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte80.SetDataSource(datTabla)
                    cyrReporte80.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte80.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte80
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Cases 81 to 84 pass only the company name and show ex.Message under the caption
            ' "Error".
            Case 81
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte81.SetDataSource(datTabla)
                    cyrReporte81.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte81
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 82
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte82.SetDataSource(datTabla)
                    cyrReporte82.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte82
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 83
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte83.SetDataSource(datTabla)
                    cyrReporte83.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte83
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 84
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte84.SetDataSource(datTabla)
                    cyrReporte84.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte84
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 85 shares FechaImpresion, Titulo and Ano with Case 66 but passes CanImp in
            ' place of Filtros. Like Case 66 it is followed by ConfiguraReporte.
            Case 85
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte85.SetDataSource(datTabla)
                    cyrReporte85.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte85.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte85.SetParameterValue("Titulo", modTit)
                    cyrReporte85.SetParameterValue("Ano", modAno)
                    ' "CanImp" comes from modCanImp, and only this report uses it.
                    cyrReporte85.SetParameterValue("CanImp", modCanImp)
                    CrystalReportViewer1.ReportSource = cyrReporte85
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 86
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte86.SetDataSource(datTabla)
                    cyrReporte86.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte86.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte86
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 87
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte87.SetDataSource(datTabla)
                    cyrReporte87.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte87.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte87
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 88
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte88.SetDataSource(datTabla)
                    cyrReporte88.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte88.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte88
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 89
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte89.SetDataSource(datTabla)
                    cyrReporte89.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte89.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte89
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString(), "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 90
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte90.SetDataSource(datTabla)
                    cyrReporte90.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' This case reads modFechas as it stands and does not rebuild it or trim it,
                    ' unlike cases 31 to 42.
                    cyrReporte90.SetParameterValue("RangoFechas", modFechas)
                    CrystalReportViewer1.ReportSource = cyrReporte90
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Case 91 passes only the company name besides the rows.
            Case 91
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte91.SetDataSource(datTabla)
                    cyrReporte91.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte91
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 92
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte92.SetDataSource(datTabla)
                    cyrReporte92.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte92.SetParameterValue("Titulo", modTit)
                    cyrReporte92.SetParameterValue("GpoSel", modGpoSel)
                    cyrReporte92.SetParameterValue("MarTip", modMarTip)
                    CrystalReportViewer1.ReportSource = cyrReporte92
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 93
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte93.SetDataSource(datTabla)
                    cyrReporte93.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte93.SetParameterValue("Titulo", modTit)
                    cyrReporte93.SetParameterValue("GpoSel", modGpoSel)
                    cyrReporte93.SetParameterValue("MarTip", modMarTip)
                    CrystalReportViewer1.ReportSource = cyrReporte93
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            ' Cases 94 and 95 pass the company name and Filtros, each to its own layout, and use
            ' the Err-based message under Catch ex.
            Case 94
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte94.SetDataSource(datTabla)
                    cyrReporte94.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte94.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte94
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Case 95
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte95.SetDataSource(datTabla)
                    cyrReporte95.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte95.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte95
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
        End Select
        ' The cursor returns to Default here, after any message box from the cases. An exception
        ' thrown by ConfiguraReporte skips this line.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' This copies the rows visible through davCdx into a new table with the same schema. Only rows
    ''' that pass the view's filter are copied, in the view's sort order, so the report sees exactly
    ''' what the view shows. An empty view gives a table with columns and no rows. If davCdx has no
    ''' Table, the Clone call throws, and the Try of the calling case handles it.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()
        ' Clone copies the columns and constraints but no rows. datTabla is replaced on every
        ' call, so rows from an earlier report never carry over.
        datTabla = davCdx.Table.Clone
        ' intI is a class field and not a local variable. When Count is 0 the range runs from 0 to
        ' -1, and the loop body never executes.
        For intI = 0 To davCdx.Count - 1
            ' ImportRow keeps the row's values and row state. The row is taken from the underlying
            ' table, through the view's index order.
            datTabla.ImportRow(davCdx.Item(intI).Row)
        Next
    End Sub
    ''' <summary>
    ''' This hides the viewer's status bar and shrinks the page tabs so they are barely visible. It
    ''' finds both by walking the viewer's child controls and matching their type names.
    ''' </summary>
    Private Sub ConfiguraReporte()
        ' pv is assigned only inside the PAGEVIEW branch and is read only there, to reach the tab
        ' strip.
        Dim pv As CrystalDecisions.Windows.Forms.PageView
        ' oControl is declared as Object because the viewer's children are of several types. Each
        ' child is cast only after its type name has matched.
        Dim oControl As Object
        ' This starts as a TabControl not attached to anything. If no child named PageView turns
        ' up, the settings below land on this detached control and the viewer looks unchanged.
        Dim tabCrVw As New TabControl
        ' Only the viewer's direct children are searched, so a PageView or StatusBar nested deeper
        ' is not found. If two direct children matched PAGEVIEW, the tab strip of the last one
        ' would be used.
        For Each oControl In CrystalReportViewer1.Controls
            ' The type name is upper-cased so that the match does not depend on how the library
            ' spells the class name.
            Select Case UCase(oControl.GetType.Name)
                ' GetType.Name has no namespace, so "PageView" becomes "PAGEVIEW" and matches. Any
                ' class with that simple name would match and then reach the CType, which throws
                ' if the object is not the Crystal PageView.
                Case "PAGEVIEW"
                    pv = CType(oControl, CrystalDecisions.Windows.Forms.PageView)
                    ' The tab strip is taken to be the first child of the PageView. If it is some
                    ' other type, DirectCast throws InvalidCastException. If the PageView has no
                    ' children, the index throws.
                    tabCrVw = DirectCast(pv.Controls(0), TabControl)
                ' Matching is by exact type name, so a StatusStrip child gives "STATUSSTRIP" and
                ' is left visible.
                Case "STATUSBAR"
                    ' Hiding the status bar removes it without taking it out of the viewer's
                    ' Controls collection.
                    CType(oControl, StatusBar).Visible = False
            End Select
        Next
        'tabCrVw oculta las pestañas de navegación de la pestaña, las recoloca vacías y pequeñas
        With tabCrVw
            ' A fixed size with a 1-pixel height draws the tab headers as thin strips. Buttons
            ' appearance removes the tab border, so the page area uses nearly the whole viewer.
            .ItemSize = New Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            ' These three settings apply to whichever TabControl tabCrVw holds after the loop.
            ' That is the last PageView's first child if one was found, otherwise the detached
            ' control created above.
            .Appearance = TabAppearance.Buttons
        End With
    End Sub
End Class
