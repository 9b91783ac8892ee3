Imports System.Data.SqlClient
''' <summary>
''' Graba en la bitácora de seguridad (OpeSeguridad) el tipo y la actividad con fecha, hora y usuario.
''' </summary>
Public Class claseRegistraSeguridad

    ''' <summary>
    ''' Each call opens its own connection, inserts one row and closes the connection again. Any
    ''' failure appears only in a message box and is never rethrown, so callers cannot tell whether
    ''' the row was written.
    ''' </summary>
    Public Sub Registra_seguridad()
        Dim cnnBDOpe As New SqlConnection
        Dim cmdSeg As New SqlCommand
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdSeg = New SqlCommand("INSERT INTO OpeSeguridad (OpeSeg_Fecha, OpeSeg_Hora, OpeSeg_Usuario, OpeSeg_Tipo, OpeSeg_Actividad) VALUES (@Fecha, @Hora, @Usuario, @Tipo, @Actividad)", cnnBDOpe)
            ' Date and time go to separate columns. Today carries no time part, and the hour is
            ' sent as 24-hour text, so 2:05:09 PM is stored as 14:05:09.
            cmdSeg.Parameters.AddWithValue("@Fecha", Today)
            cmdSeg.Parameters.AddWithValue("@Hora", Format(Now, "HH:mm:ss"))
            ' The user recorded is the Windows login name of the process, not any user kept by the
            ' application.
            cmdSeg.Parameters.AddWithValue("@Usuario", Environment.UserName)
            cmdSeg.Parameters.AddWithValue("@Tipo", strTipo)
            cmdSeg.Parameters.AddWithValue("@Actividad", strActividad)
            cmdSeg.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Seguridad", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' cmdSeg starts as an empty command rather than Nothing, so this Dispose has an object
            ' even when Open fails before the insert command is built.
            cmdSeg.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

End Class
