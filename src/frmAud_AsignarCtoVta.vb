' Shows two lists, groups from vwGpo and warehouses from vwAlm, in two grids, and lets the user
' set a per-row flag stored in OpeGpo_Scv or OpeAlm_Scv. A double-click inverts the flag of the
' current row. The two bulk buttons write the value of a checkbox to every row in the grid.
' Single-row changes read aCve and aScv from the grid's DataView and run a parameterized UPDATE
' through Actualiza_datos, which opens and closes the shared connection itself. Bulk changes open
' cnnBDOpe once and call Actualiza_datos2 for each row on that open connection. strCve, strScv and
' strDatos must be set before either executor is called, and every write ends by reloading the
' affected grid.
Imports System.Data.SqlClient

Public Class frmAud_AsignarCtoVta

    '**CLASES**
    Dim claExhibeLogo As New claseExhibeLogo
    '**DATOS PARA LA OPERADORA**
    Dim cnnBDOpe As New SqlConnection
    ''' <summary>
    ''' Group data: the adapter fills a new DataSet on each reload, and davGpo is the view bound to
    ''' grdGpo, so grid row indexes point into it.
    ''' </summary>
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim datGpo As New DataTable
    '**ALMACEN**
    Dim dapAlm As New SqlDataAdapter
    Dim dasAlm As New DataSet
    Dim cmdAlm As New SqlCommand
    Dim strAlm As String
    Dim davAlm As New DataView
    Dim datAlm As New DataTable
    '** PARA EJECUTAR EL STORE PROCEDURE **
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    '**PARA LOS REPORTES**
    Dim frmImp As New frmAud_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad
    '*** VARIBLES DE TRABAJO ***
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strScv As String
    Dim strCve As String
    Dim intI As Integer
    ''' <summary>
    ''' Set only by Actualiza_datos; the double-click handlers check it to decide whether to confirm
    ''' the change.
    ''' </summary>
    Dim blnActOk As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmAud_AsignarCtoVta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveGpo = ""
        Call Exhibe_gridGpo()
        Call Exhibe_gridAlm()
        Call Tool_tips()
        modStrSort = ""
        ' modStaRep is a module-level flag that the toolbar handler sets to 1 while a consult
        ' dialog is open; a value of 1 at load disables the warehouse button.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The switch uses button positions, so inserting or reordering toolbar buttons changes
        ' which case runs; the dialogs are modal, and modStaRep returns to 0 only after they
        ' close.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2  '**GRUPO**
                Cursor.Current = Cursors.WaitCursor
                Dim grupo As New frmAud_ConsultaGrupos
                modStaRep = 1
                grupo.ShowDialog()
                modStaRep = 0
                Cursor.Current = Cursors.Default

            Case 4  '**ALMACEN**
                Cursor.Current = Cursors.WaitCursor
                Dim almacen As New frmAud_ConsultarAlmacen
                modStaRep = 1
                almacen.ShowDialog()
                modStaRep = 0
                Cursor.Current = Cursors.Default

        End Select
    End Sub

#Region " Acciones en el GRID Grupos "
#Region " Pone row activo "
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click
        ' CurrentRowIndex is -1 when the grid has no rows, so there is nothing to highlight or
        ' update.
        If grdGpo.CurrentRowIndex = -1 Then Exit Sub
        grdGpo.Select(grdGpo.CurrentRowIndex)
    End Sub
#End Region

#Region " DataGrid: Doble Click "
    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If grdGpo.CurrentRowIndex = -1 Then Exit Sub

        Call Actualizar_Gpo()
        ' The confirmation appears only if the UPDATE ran without an exception; Actualiza_datos
        ' has already shown the error otherwise.
        If Not blnActOk Then Exit Sub

        Beep()
        MessageBox.Show("Registro actualizado...", "Grupo...", MessageBoxButtons.OK)
    End Sub
#End Region
#End Region

#Region " Acciones en el GRID Almacen "
#Region " Pone row activo "
    Private Sub grdAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAlm.Click
        If grdAlm.CurrentRowIndex = -1 Then Exit Sub
        grdAlm.Select(grdAlm.CurrentRowIndex)
    End Sub
#End Region

#Region " DataGrid: Doble Click "
    Private Sub grdAlm_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAlm.DoubleClick
        If grdAlm.CurrentRowIndex = -1 Then Exit Sub

        Call Actualizar_Alm()
        If Not blnActOk Then Exit Sub

        Beep()
        MessageBox.Show("Registro actualizado...", "Almacen...", MessageBoxButtons.OK)
    End Sub
#End Region
#End Region

#Region " Actualizar Grupo "
    Private Sub Actualizar_Gpo()
        '***LOCALIZA EL REGISTRO***
        Try
            strCve = davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try

        Try
            strScv = davGpo.Item(grdGpo.CurrentRowIndex).Item("aScv").ToString.Trim
        Catch ex As Exception
            strScv = ""
        End Try

        ' Toggles the flag: "1" becomes "0", and any other value, including "0" or an empty or
        ' NULL cell, becomes "1".
        If strScv = "1" Then
            strScv = "0"
        Else
            strScv = "1"
        End If

        '*** Generando el comando UPDATE ***
        strGpo = "UPDATE OpeGpo SET OpeGpo_Scv = @Scv WHERE OpeGpo_Clave = @Clave"
        dapGpo.UpdateCommand = New SqlCommand(strGpo, cnnBDOpe)

        strDatos = strGpo
        Call Actualiza_datos()
        ' The grid is reloaded whether or not the UPDATE succeeded, so it always shows the stored
        ' state.
        Call Exhibe_gridGpo()

    End Sub
#End Region

#Region " Actualizar Almacen "
    ''' <summary>
    ''' Same read-toggle-update-reload sequence as Actualizar_Gpo, applied to OpeAlm through davAlm
    ''' and grdAlm.
    ''' </summary>
    Private Sub Actualizar_Alm()
        '***LOCALIZA EL REGISTRO***
        Try
            strCve = davAlm.Item(grdAlm.CurrentRowIndex).Item("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try

        Try
            strScv = davAlm.Item(grdAlm.CurrentRowIndex).Item("aScv").ToString.Trim
        Catch ex As Exception
            strScv = ""
        End Try

        If strScv = "1" Then
            strScv = "0"
        Else
            strScv = "1"
        End If

        '*** Generando el comando UPDATE ***
        strGpo = "UPDATE OpeAlm SET OpeAlm_Scv = @Scv WHERE OpeAlm_Clave = @Clave"
        dapGpo.UpdateCommand = New SqlCommand(strGpo, cnnBDOpe)

        strDatos = strGpo
        Call Actualiza_datos()
        Call Exhibe_gridAlm()

    End Sub
#End Region

#Region " ejecuta el SQL para actualizacion de datos "
    Private Sub Actualiza_datos()
        ' Reset first so a failure at any step, including opening the connection, leaves the flag
        ' False.
        blnActOk = False
        Try
            ' The connection is disposed at the end of each use, so its connection string is
            ' assigned again before every Open.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            ' Both values go through parameters: for example strScv "1" is sent as "1", and a
            ' blank strCve is sent as DBNull.
            cmdDatos.Parameters.AddWithValue("@Scv", PreparaStr(strScv))
            cmdDatos.Parameters.AddWithValue("@Clave", PreparaStr(strCve))
            cmdDatos.ExecuteNonQuery()
            blnActOk = True

        Catch ex As Exception
            '** MENSAJE DE ERROR AL EJECUTAR EL PROCEDIMIENTO **
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub
#End Region

#Region " GRUPOS "
    Private Sub Exhibe_gridGpo()
        '***CONSULTA****
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            '**LLENANDO DATA SET**
            strGpo = "SELECT * FROM vwGpo "
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            ' A fresh DataSet on each call makes the reload replace the previous rows instead of
            ' appending to them.
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "grdGpo")
            datGpo = dasGpo.Tables("grdGpo")

            '*** asocia el data set al objeto en forms ***
            If dasGpo IsNot Nothing Then
                davGpo = New DataView
                ' Binding the table's DefaultView lets a column-header click sort the view, and
                ' CurrentRowIndex then indexes the sorted order that Actualizar_Gpo reads from.
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                grdGpo.DataSource = davGpo
                ' When the grid has a current row, the first row is highlighted after the reload.
                If grdGpo.CurrentRowIndex <> -1 Then grdGpo.Select(0)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
        ' This runs after Finally even when the query failed; if davGpo was not replaced, the
        ' label shows the count of the previous view, or 0 before any successful load.
        lblRegGpo.Text = Me.davGpo.Count.ToString

    End Sub
#End Region

#Region " ALMACENES "
    Private Sub Exhibe_gridAlm()
        '***CONSULTA****
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            '**LLENANDO DATA SET**
            strAlm = "SELECT * FROM vwAlm "
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            dasAlm = New DataSet
            dapAlm.Fill(dasAlm, "grdAlm")
            datAlm = dasAlm.Tables("grdAlm")

            '*** asocia el data set al objeto en forms ***
            If dasAlm IsNot Nothing Then
                davAlm = New DataView
                davAlm = dasAlm.Tables("grdAlm").DefaultView
                grdAlm.DataSource = davAlm
                If grdAlm.CurrentRowIndex <> -1 Then grdAlm.Select(0)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapAlm.Dispose()
            dasAlm.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
        ' As with the group label, this runs after a failed load too and then reports the count of
        ' the previous view.
        lblRegAlm.Text = Me.davAlm.Count.ToString

    End Sub
#End Region

#Region " ToolTips "
    Private Sub Tool_tips()
        ' Chr(13) splits each tooltip into two lines.
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para asignar" + Chr(13) + "Click en columna para ordenar")
        ToolTip1.SetToolTip(grdAlm, "Doble click en registro para asignar" + Chr(13) + "Click en columna para ordenar")
    End Sub
#End Region

#Region " Función que prepara el valor para el INSERT/UPDATE "
    Private Function PreparaStr(ByVal strValor As String) As Object
        'Esta función devuelve el valor del parámetro a insertar o actualizar

        If strValor.Trim = "" Then Return DBNull.Value

        Return strValor.Trim
    End Function
#End Region

    Private Sub btnTodGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTodGpo.Click
        ' The connection is opened once here and stays open across the loop; Actualiza_datos2
        ' relies on that and neither opens nor closes it.
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        For intI = 0 To davGpo.Count - 1
            ' Moving the grid's current row makes the lookups below read the intI-th row of the
            ' view, for example rows 0, 1 and 2 when three groups are listed.
            grdGpo.CurrentRowIndex = intI
            '***LOCALIZA EL REGISTRO***
            Try
                strCve = davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
            Catch ex As Exception
                strCve = ""
            End Try

            Try
                strScv = davGpo.Item(grdGpo.CurrentRowIndex).Item("aScv").ToString.Trim
            Catch ex As Exception
                strScv = ""
            End Try

            ' Bulk mode does not toggle; every row gets "1" if chkAsiG is checked and "0"
            ' otherwise.
            If chkAsiG.Checked Then
                strScv = "1"
            Else : strScv = "0"
            End If

            '*** Generando el comando UPDATE ***
            strGpo = "UPDATE OpeGpo SET OpeGpo_Scv = @Scv WHERE OpeGpo_Clave = @Clave"
            dapGpo.UpdateCommand = New SqlCommand(strGpo, cnnBDOpe)

            strDatos = strGpo
            ' A failing row shows its own error message and the loop goes on with the next row.
            Call Actualiza_datos2()
        Next
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()

        ' Reloading after the loop resets the grid's current row, which the loop left on the last
        ' row.
        Call Exhibe_gridGpo()
    End Sub

    Private Sub btnTodAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTodAlm.Click
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        For intI = 0 To davAlm.Count - 1
            grdAlm.CurrentRowIndex = intI
            '***LOCALIZA EL REGISTRO***
            Try
                strCve = davAlm.Item(grdAlm.CurrentRowIndex).Item("aCve").ToString.Trim
            Catch ex As Exception
                strCve = ""
            End Try

            Try
                strScv = davAlm.Item(grdAlm.CurrentRowIndex).Item("aScv").ToString.Trim
            Catch ex As Exception
                strScv = ""
            End Try

            ' chkAsiA decides the value for every warehouse row, in the same way chkAsiG does for
            ' groups.
            If chkAsiA.Checked Then
                strScv = "1"
            Else : strScv = "0"
            End If

            '*** Generando el comando UPDATE ***
            strGpo = "UPDATE OpeAlm SET OpeAlm_Scv = @Scv WHERE OpeAlm_Clave = @Clave"
            dapGpo.UpdateCommand = New SqlCommand(strGpo, cnnBDOpe)

            strDatos = strGpo
            Call Actualiza_datos2()
        Next
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()

        Call Exhibe_gridAlm()
    End Sub

    ''' <summary>
    ''' Runs strDatos with the current strScv and strCve on the already-open cnnBDOpe and does not
    ''' touch blnActOk; the bulk handlers own the connection's open and close.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Scv", PreparaStr(strScv))
            cmdDatos.Parameters.AddWithValue("@Clave", PreparaStr(strCve))
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            '** MENSAJE DE ERROR AL EJECUTAR EL PROCEDIMIENTO **
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Only the command is disposed here, so the shared connection stays open for the next
            ' row.
            cmdDatos.Dispose()

        End Try
    End Sub
End Class
