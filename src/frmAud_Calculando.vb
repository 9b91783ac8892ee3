''' <summary>
''' Ventana pequeña de "calculando". Show(mensaje) abre una ventana nueva cada vez, así que el mismo
''' objeto sirve de nuevo después de Close y Dispose.
''' </summary>
Public Class frmAud_Calculando
    Implements IDisposable

    Private frmMensaje As Form

    Public Sub Show(ByVal strMensaje As String)
        frmMensaje = New Form With {.Text = "Calculando", .FormBorderStyle = FormBorderStyle.FixedToolWindow, .ControlBox = False, .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(320, 90), .ShowInTaskbar = False}
        frmMensaje.Controls.Add(New Label With {.Text = strMensaje, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        frmMensaje.Show()
        frmMensaje.Refresh()
    End Sub

    Public Sub Close()
        If frmMensaje IsNot Nothing Then frmMensaje.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If frmMensaje IsNot Nothing Then frmMensaje.Dispose()
        frmMensaje = Nothing
    End Sub

End Class
