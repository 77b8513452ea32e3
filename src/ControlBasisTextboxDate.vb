''' <summary>
''' Date text box: on losing focus, after the form's own LostFocus handlers, the text is completed by
''' AppGlobal.Format.ActionDateControlLostFocus.
''' </summary>
Public Class ControlBasisTextboxDate
    Inherits ControlBasisTextbox

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        MyBase.OnLostFocus(e)
        If AppGlobal.Format IsNot Nothing Then
            Dim strValue As String = AppGlobal.Format.ActionDateControlLostFocus(Me.Text)
            If strValue IsNot Nothing AndAlso strValue <> Me.Text Then Me.Text = strValue
        End If
    End Sub

End Class
