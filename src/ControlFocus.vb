' Shared by the custom controls (ControlBasis*, ControlButtonMenu, ControlToggleMenu): focus colour save/restore,
' Enter/Tab/arrow focus keys and the menu image by state.

''' <summary>Colours a control had before its focus colours were applied.</summary>
Friend Structure FocusColorState
    Public Applied As Boolean
    Public SavedBack As Color
    Public SavedFore As Color
End Structure

Friend Module ControlFocus

    ''' <summary>On Enter: saves the colours and applies the non-Empty focus colours; False when already applied.</summary>
    Friend Function EnterFocusColors(ByVal c As Control, ByRef state As FocusColorState, ByVal backFocus As Color, ByVal foreFocus As Color) As Boolean
        If state.Applied Then Return False
        state.SavedBack = c.BackColor
        state.SavedFore = c.ForeColor
        state.Applied = True
        If Not backFocus.IsEmpty Then c.BackColor = backFocus
        If Not foreFocus.IsEmpty Then c.ForeColor = foreFocus
        Return True
    End Function

    ''' <summary>On Leave: puts back the saved colours; False when none were applied.</summary>
    Friend Function LeaveFocusColors(ByVal c As Control, ByRef state As FocusColorState) As Boolean
        If Not state.Applied Then Return False
        state.Applied = False
        c.BackColor = state.SavedBack
        c.ForeColor = state.SavedFore
        Return True
    End Function

    ''' <summary>
    ''' ProcessDialogKey part: Enter (Shift+Enter) moves focus to the next (previous) control when useEnter;
    ''' Tab is swallowed when Not useTab; arrows (only when useArrow has a value) move focus, or are swallowed when False.
    ''' True = the key is handled.
    ''' </summary>
    Friend Function ProcessFocusKey(ByVal c As Control, ByVal keyData As Keys, ByVal useEnter As Boolean, ByVal useTab As Boolean, _
                                    Optional ByVal useArrow As Boolean? = Nothing) As Boolean
        If (keyData And (Keys.Control Or Keys.Alt)) <> Keys.None Then Return False
        Dim key As Keys = keyData And Keys.KeyCode
        Dim forward As Boolean = (keyData And Keys.Shift) = Keys.None
        Select Case key
            Case Keys.Enter
                If Not useEnter Then Return False
            Case Keys.Tab
                Return Not useTab
            Case Keys.Up, Keys.Left, Keys.Down, Keys.Right
                If Not useArrow.HasValue Then Return False
                If Not useArrow.Value Then Return True
                forward = (key = Keys.Down OrElse key = Keys.Right)
            Case Else
                Return False
        End Select
        Dim host As Control = c.FindForm()
        If host Is Nothing Then host = c.Parent
        If host Is Nothing Then Return False
        host.SelectNextControl(c, forward, True, True, True)
        Return True
    End Function

    ''' <summary>Menu image by state: disabled image, else selected image while selected, else normal image; none set = unchanged.</summary>
    Friend Sub ShowStateImage(ByVal c As ButtonBase, ByVal selected As Boolean, ByVal normalImage As Image, ByVal selectImage As Image, ByVal disenabledImage As Image)
        If normalImage Is Nothing AndAlso selectImage Is Nothing AndAlso disenabledImage Is Nothing Then Return
        If Not c.Enabled AndAlso disenabledImage IsNot Nothing Then
            c.Image = disenabledImage
        ElseIf c.Enabled AndAlso selected AndAlso selectImage IsNot Nothing Then
            c.Image = selectImage
        Else
            c.Image = normalImage
        End If
    End Sub

End Module
