' Stand-in for ComponentAce.Compression.ZipForge.ZipForge (a commercial zip component, not available here).
' Only the members the program uses; the work is handed to System.IO.Compression. Paths may come with
' Windows backslashes; they are turned into this system's separator.
Imports System.IO
Imports System.IO.Compression
Imports System.Text.RegularExpressions

Namespace Global.ComponentAce.Compression.ZipForge

    Public Class ZipForge

        Private zipArchivo As ZipArchive

        ''' <summary>Path of the archive that OpenArchive opens.</summary>
        Public Property FileName As String

        ''' <summary>Folder the entries are extracted into.</summary>
        Public Property BaseDir As String

        Public Sub OpenArchive(ByVal modo As FileMode)
            CloseArchive()
            zipArchivo = ZipFile.Open(Ruta(FileName), If(modo = FileMode.Open, ZipArchiveMode.Read, ZipArchiveMode.Update))
        End Sub

        ''' <summary>Extracts (overwriting) the root entries whose name matches the mask (* and ?, any case).</summary>
        Public Sub ExtractFiles(ByVal fileMask As String)
            If zipArchivo Is Nothing Then Throw New InvalidOperationException("Archive is not open")
            Dim rgxMascara As New Regex("^" & Regex.Escape(fileMask).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase)
            For Each entEntrada As ZipArchiveEntry In zipArchivo.Entries
                If entEntrada.Name <> "" AndAlso rgxMascara.IsMatch(entEntrada.Name) Then
                    entEntrada.ExtractToFile(Path.Combine(Ruta(BaseDir), entEntrada.Name), True)
                End If
            Next
        End Sub

        ''' <summary>Closes the archive; does nothing when none is open.</summary>
        Public Sub CloseArchive()
            If zipArchivo IsNot Nothing Then zipArchivo.Dispose()
            zipArchivo = Nothing
        End Sub

        Private Shared Function Ruta(ByVal strRuta As String) As String
            Return strRuta.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

    End Class

End Namespace
