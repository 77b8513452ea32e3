''' <summary>
''' Text box that accepts only digits and ASCII letters (control characters such as Backspace pass).
''' </summary>
Public Class ControlBasisTextboxCodeOnly
    Inherits ControlBasisTextbox

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim c As Char = e.KeyChar
        If Not Char.IsControl(c) AndAlso Not ((c >= "0"c AndAlso c <= "9"c) OrElse _
                (c >= "A"c AndAlso c <= "Z"c) OrElse (c >= "a"c AndAlso c <= "z"c)) Then
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

End Class
