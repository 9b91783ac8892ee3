''' <summary>
''' Carga el logotipo de la empresa (modPathImag\sierra1x.png); si falta, deja una imagen en blanco.
''' </summary>
Public Class claseExhibeLogo

    Public clase_imgLogo As Image

    Public Sub clase_ExhibeLogo()
        Try
            clase_imgLogo = Image.FromFile(modPathImag & "\sierra1x.png")
        Catch ex As Exception
            clase_imgLogo = New Bitmap(1, 1)
        End Try
    End Sub

End Class
