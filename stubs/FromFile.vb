' Stand-in for System.Drawing.Image.FromFile where the forms call it unqualified (frmAud_Recetario.Filtros.vb,
' through Imports System.Drawing.Image): Mono's FromFile hands the path to its native image loader, which
' ignores MONO_IOMAP, so the settings' Windows paths (backslashes) never load and the recipe pictures stay
' blank. A module member of the program's namespace is found before the imported type's: this one reads
' the file through managed IO, where MONO_IOMAP applies, and makes the image from those bytes. Calls
' written Image.FromFile are not affected.
Public Module modFromFile

    Public Function FromFile(ByVal filename As String) As Image
        Return Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(filename)))
    End Function

End Module
