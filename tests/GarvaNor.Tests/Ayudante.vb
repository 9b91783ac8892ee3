Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine
Imports MySqlConnector

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers for the form tests: settings, direct SQL to the test databases, private handlers, and the
''' modal windows (report window, message boxes) that a job opens.
''' </summary>
Public Module Ayudante

    Private bolListo As Boolean

    ''' <summary>Reads the program's settings once, as the start does.</summary>
    Public Sub Iniciar()
        If bolListo Then Return
        Leer_Configuracion(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GarvaNor.ini"))
        bolListo = True
    End Sub

    ''' <summary>Runs SQL on one of the program's databases (modstrBDANV, modstrBDOpe or modstrBDCnt).</summary>
    Public Function Sql(ByVal strBD As String, ByVal strSql As String, ParamArray parametros() As Object) As DataTable
        Iniciar()
        Dim strPartes() As String = modSvrSql.Split(","c)
        Dim csb As New MySqlConnectionStringBuilder With {.Server = strPartes(0), .Port = If(strPartes.Length > 1, CUInt(strPartes(1)), 3306UI), .UserID = "sa", .Password = modPswSql, .Database = strBD, .TreatTinyAsBoolean = False, .AllowUserVariables = True}
        Using cnn As New MySqlConnection(csb.ConnectionString)
            cnn.Open()
            Using cmd As New MySqlCommand(strSql, cnn)
                For intI As Integer = 0 To parametros.Length - 1
                    cmd.Parameters.AddWithValue("@p" & intI, parametros(intI))
                Next
                Dim dt As New DataTable
                Using dar = cmd.ExecuteReader()
                    dt.Load(dar)
                End Using
                Return dt
            End Using
        End Using
    End Function

    ''' <summary>Calls a form's private member (an event handler, a Sub) by name.</summary>
    Public Function Invocar(ByVal obj As Object, ByVal strNombre As String, ParamArray args() As Object) As Object
        Dim mi As MethodInfo = obj.GetType().GetMethod(strNombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Return mi.Invoke(obj, args)
    End Function

    ''' <summary>Reads a form's private field by name.</summary>
    Public Function Campo(ByVal obj As Object, ByVal strNombre As String) As Object
        Return obj.GetType().GetField(strNombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(obj)
    End Function

    ''' <summary>Clicks toolbar button number intBoton (separators counted) of a form's tbaPrincipal.</summary>
    Public Sub Boton(ByVal frm As Form, ByVal intBoton As Integer)
        Dim tba As ToolBar = CType(Campo(frm, "_tbaPrincipal"), ToolBar)
        Invocar(frm, "tbaPrincipal_ButtonClick", tba, New ToolBarButtonClickEventArgs(tba.Buttons(intBoton)))
    End Sub

    ''' <summary>What a modal window showed before the helper closed it.</summary>
    Public Class Ventana
        Public Titulo As String
        Public Texto As String
        Public Reporte As ReportDocument
    End Class

    ''' <summary>
    ''' Runs accion; each modal window it opens (the report window, a message box) is recorded and closed.
    ''' alAbrir, if given, acts on each window first (picks a row, answers Yes); a window it closes stays closed.
    ''' </summary>
    Public Function ConVentanas(ByVal accion As Action, Optional ByVal alAbrir As Action(Of Form) = Nothing) As List(Of Ventana)
        Dim lista As New List(Of Ventana)
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If Not frm.Modal Then Continue For
                                     Dim v As New Ventana With {.Titulo = frm.Text, .Texto = String.Join(" ", frm.Controls.Cast(Of Control).Select(Function(c) c.Text))}
                                     Dim fiMsg = frm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                     If fiMsg IsNot Nothing Then v.Texto = CStr(fiMsg.GetValue(frm)) & " " & v.Texto
                                     Dim visor = TryCast(If(frm.GetType().GetField("_CrystalReportViewer1", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(frm), Nothing), CrystalDecisions.Windows.Forms.CrystalReportViewer)
                                     If visor IsNot Nothing Then v.Reporte = TryCast(visor.ReportSource, ReportDocument)
                                     lista.Add(v)
                                     Dim resAntes As DialogResult = frm.DialogResult
                                     If alAbrir IsNot Nothing Then alAbrir(frm)
                                     If frm.DialogResult = resAntes Then frm.Close()
                                 Next
                             End Sub
        tmr.Start()
        Try
            accion()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
        Return lista
    End Function

End Module
