' Stand-in for the outside control library ControlTextBoxEntero (an integer text box): a TextBox that
' accepts only digits and control keys such as Backspace.
Namespace Global.ControlTextBoxEntero

    Public Class clase_TextBoxEntero
        Inherits TextBox

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar)) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

    End Class

End Namespace
