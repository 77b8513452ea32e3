''' <summary>
''' Text box with focus colours, Enter/Tab focus keys and input character limits.
''' </summary>
Public Class ControlBasisTextbox
    Inherits TextBox

    Private mBackFocusColor As Color = Color.Empty
    Private mForeFocusColor As Color = Color.Empty
    Private mFocusAllSelect As Boolean
    Private mImeModeFixed As ImeMode = ImeMode.NoControl
    Private mNeedValue As Boolean
    Private mPermitChars As String = String.Empty
    Private mStopEnterBeep As Boolean
    Private mUseFitFont As Boolean
    Private mUseKeyFocusEnter As Boolean
    Private mUseKeyFocusTab As Boolean = True
    Private mUseReadOnlyColor As Boolean

    Private mFocusApplied As Boolean
    Private mSavedBackColor As Color
    Private mSavedForeColor As Color
    Private mReadOnlyColored As Boolean
    Private mNormalBackColor As Color

    ''' <summary>Back colour while the control has focus (Empty = unchanged).</summary>
    Public Property BackFocusColor() As Color
        Get
            Return mBackFocusColor
        End Get
        Set(ByVal value As Color)
            mBackFocusColor = value
        End Set
    End Property

    ''' <summary>Fore colour while the control has focus (Empty = unchanged).</summary>
    Public Property ForeFocusColor() As Color
        Get
            Return mForeFocusColor
        End Get
        Set(ByVal value As Color)
            mForeFocusColor = value
        End Set
    End Property

    ''' <summary>Select the whole text when the control is entered.</summary>
    Public Property FocusAllSelect() As Boolean
        Get
            Return mFocusAllSelect
        End Get
        Set(ByVal value As Boolean)
            mFocusAllSelect = value
        End Set
    End Property

    ''' <summary>IME mode set again each time the control is entered (NoControl = none).</summary>
    Public Property ImeModeFixed() As ImeMode
        Get
            Return mImeModeFixed
        End Get
        Set(ByVal value As ImeMode)
            mImeModeFixed = value
        End Set
    End Property

    ''' <summary>Marks the field as requiring a value (stored only).</summary>
    Public Property NeedValue() As Boolean
        Get
            Return mNeedValue
        End Get
        Set(ByVal value As Boolean)
            mNeedValue = value
        End Set
    End Property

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
    Public Property StopEnterBeep() As Boolean
        Get
            Return mStopEnterBeep
        End Get
        Set(ByVal value As Boolean)
            mStopEnterBeep = value
        End Set
    End Property

    ''' <summary>Fit-font flag (stored only).</summary>
    Public Property UseFitFont() As Boolean
        Get
            Return mUseFitFont
        End Get
        Set(ByVal value As Boolean)
            mUseFitFont = value
        End Set
    End Property

    ''' <summary>Enter (Shift+Enter) moves focus to the next (previous) control.</summary>
    Public Property UseKeyFocusEnter() As Boolean
        Get
            Return mUseKeyFocusEnter
        End Get
        Set(ByVal value As Boolean)
            mUseKeyFocusEnter = value
        End Set
    End Property

    ''' <summary>Tab moves focus; when False the Tab key does not leave the control.</summary>
    Public Property UseKeyFocusTab() As Boolean
        Get
            Return mUseKeyFocusTab
        End Get
        Set(ByVal value As Boolean)
            mUseKeyFocusTab = value
        End Set
    End Property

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
        If Not mFocusApplied Then
            mSavedBackColor = Me.BackColor
            mSavedForeColor = Me.ForeColor
            mFocusApplied = True
            If Not mBackFocusColor.IsEmpty Then Me.BackColor = mBackFocusColor
            If Not mForeFocusColor.IsEmpty Then Me.ForeColor = mForeFocusColor
        End If
        If mImeModeFixed <> ImeMode.NoControl Then Me.ImeMode = mImeModeFixed
        If mFocusAllSelect Then Me.SelectAll()
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        If mFocusApplied Then
            mFocusApplied = False
            Me.BackColor = mSavedBackColor
            Me.ForeColor = mSavedForeColor
        End If
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Dim key As Keys = keyData And Keys.KeyCode
        If (keyData And (Keys.Control Or Keys.Alt)) = Keys.None Then
            If key = Keys.Enter AndAlso mUseKeyFocusEnter Then
                Dim host As Control = Me.FindForm()
                If host Is Nothing Then host = Me.Parent
                If host IsNot Nothing Then
                    host.SelectNextControl(Me, (keyData And Keys.Shift) = Keys.None, True, True, True)
                    Return True
                End If
            End If
            If key = Keys.Tab AndAlso Not mUseKeyFocusTab Then Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If Not e.Handled Then
            If e.KeyChar = ControlChars.Cr AndAlso mStopEnterBeep Then
                e.Handled = True
            ElseIf mPermitChars.Length > 0 AndAlso Not Char.IsControl(e.KeyChar) _
                    AndAlso mPermitChars.IndexOf(e.KeyChar) < 0 Then
                e.Handled = True
            End If
        End If
        MyBase.OnKeyPress(e)
    End Sub

End Class
