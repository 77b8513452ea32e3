''' <summary>
''' Text box with focus colours, Enter/Tab focus keys and input character limits.
''' </summary>
Public Class ControlBasisTextbox
    Inherits TextBox

    Private mPermitChars As String = String.Empty
    Private mUseReadOnlyColor As Boolean

    Private mFocus As FocusColorState
    Private mReadOnlyColored As Boolean
    Private mNormalBackColor As Color

    ''' <summary>Back colour while the control has focus (Empty = unchanged).</summary>
    Public Property BackFocusColor As Color = Color.Empty

    ''' <summary>Fore colour while the control has focus (Empty = unchanged).</summary>
    Public Property ForeFocusColor As Color = Color.Empty

    ''' <summary>Select the whole text when the control is entered.</summary>
    Public Property FocusAllSelect As Boolean

    ''' <summary>IME mode set again each time the control is entered (NoControl = none).</summary>
    Public Property ImeModeFixed As ImeMode = ImeMode.NoControl

    ''' <summary>Marks the field as requiring a value (stored only).</summary>
    Public Property NeedValue As Boolean

    ''' <summary>Characters that may be typed; empty = any. Control characters always pass.</summary>
    Public Property PermitChars() As String
        Get
            Return mPermitChars
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            mPermitChars = value
        End Set
    End Property

    ''' <summary>Swallow the Enter key press so the text box does not beep.</summary>
    Public Property StopEnterBeep As Boolean

    ''' <summary>Fit-font flag (stored only).</summary>
    Public Property UseFitFont As Boolean

    ''' <summary>Enter (Shift+Enter) moves focus to the next (previous) control.</summary>
    Public Property UseKeyFocusEnter As Boolean

    ''' <summary>Tab moves focus; when False the Tab key does not leave the control.</summary>
    Public Property UseKeyFocusTab As Boolean = True

    ''' <summary>Show the read-only back colour (SystemColors.Control) while ReadOnly.</summary>
    Public Property UseReadOnlyColor() As Boolean
        Get
            Return mUseReadOnlyColor
        End Get
        Set(ByVal value As Boolean)
            mUseReadOnlyColor = value
            updateReadOnlyColor()
        End Set
    End Property

    Protected Overrides Sub OnReadOnlyChanged(ByVal e As EventArgs)
        updateReadOnlyColor()
        MyBase.OnReadOnlyChanged(e)
    End Sub

    Private Sub updateReadOnlyColor()
        Dim want As Boolean = mUseReadOnlyColor AndAlso Me.ReadOnly
        If want AndAlso Not mReadOnlyColored Then
            mNormalBackColor = Me.BackColor
            mReadOnlyColored = True
            Me.BackColor = SystemColors.Control
        ElseIf Not want AndAlso mReadOnlyColored Then
            mReadOnlyColored = False
            Me.BackColor = mNormalBackColor
        End If
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        EnterFocusColors(Me, mFocus, BackFocusColor, ForeFocusColor)
        If ImeModeFixed <> ImeMode.NoControl Then Me.ImeMode = ImeModeFixed
        If FocusAllSelect Then Me.SelectAll()
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        LeaveFocusColors(Me, mFocus)
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Return ProcessFocusKey(Me, keyData, UseKeyFocusEnter, UseKeyFocusTab) OrElse MyBase.ProcessDialogKey(keyData)
    End Function

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If Not e.Handled Then
            If e.KeyChar = ControlChars.Cr AndAlso StopEnterBeep Then
                e.Handled = True
            ElseIf mPermitChars.Length > 0 AndAlso Not Char.IsControl(e.KeyChar) _
                    AndAlso mPermitChars.IndexOf(e.KeyChar) < 0 Then
                e.Handled = True
            End If
        End If
        MyBase.OnKeyPress(e)
    End Sub

End Class
