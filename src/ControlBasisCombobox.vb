''' <summary>
''' Combo box with focus colours and Enter/Tab focus keys.
''' </summary>
Public Class ControlBasisCombobox
    Inherits ComboBox

    Private mFocus As FocusColorState

    ''' <summary>Back colour while the control has focus (Empty = unchanged).</summary>
    Public Property BackFocusColor As Color = Color.Empty

    ''' <summary>Fore colour while the control has focus (Empty = unchanged).</summary>
    Public Property ForeFocusColor As Color = Color.Empty

    ''' <summary>Marks the field as requiring a value (stored only).</summary>
    Public Property NeedValue As Boolean

    ''' <summary>Enter (Shift+Enter) moves focus to the next (previous) control.</summary>
    Public Property UseKeyFocusEnter As Boolean

    ''' <summary>Tab moves focus; when False the Tab key does not leave the control.</summary>
    Public Property UseKeyFocusTab As Boolean = True

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        EnterFocusColors(Me, mFocus, BackFocusColor, ForeFocusColor)
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        LeaveFocusColors(Me, mFocus)
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Return ProcessFocusKey(Me, keyData, UseKeyFocusEnter, UseKeyFocusTab) OrElse MyBase.ProcessDialogKey(keyData)
    End Function

End Class
