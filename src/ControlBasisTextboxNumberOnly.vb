''' <summary>
''' Text box that accepts only the digits 0-9 (control characters such as Backspace pass).
''' </summary>
Public Class ControlBasisTextboxNumberOnly
    Inherits ControlBasisTextbox

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If Not Char.IsControl(e.KeyChar) AndAlso (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) Then
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

End Class
