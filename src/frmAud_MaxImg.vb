''' <summary>
''' Muestra ampliada la imagen de modImagen con el título modstrImagen (nombre del archivo).
''' </summary>
Public Class frmAud_MaxImg

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub frmAud_MaxImg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = modstrImagen
        picImagen.Image = modImagen
    End Sub

End Class
