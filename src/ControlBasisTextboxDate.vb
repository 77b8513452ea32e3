''' <summary>
''' Date text box: on leaving, the text is completed by AppGlobal.Format.ActionDateControlLostFocus.
''' </summary>
Public Class ControlBasisTextboxDate
    Inherits ControlBasisTextbox

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        If AppGlobal.Format IsNot Nothing Then
            Dim strValue As String = AppGlobal.Format.ActionDateControlLostFocus(Me.Text)
            If strValue IsNot Nothing AndAlso strValue <> Me.Text Then Me.Text = strValue
        End If
        MyBase.OnLeave(e)
    End Sub

End Class
