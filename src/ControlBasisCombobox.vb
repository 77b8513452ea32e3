''' <summary>
''' Combo box with focus colours and Enter/Tab focus keys.
''' </summary>
Public Class ControlBasisCombobox
    Inherits ComboBox

    Private mBackFocusColor As Color = Color.Empty
    Private mForeFocusColor As Color = Color.Empty
    Private mNeedValue As Boolean
    Private mUseKeyFocusEnter As Boolean
    Private mUseKeyFocusTab As Boolean = True

    Private mFocusApplied As Boolean
    Private mSavedBackColor As Color
    Private mSavedForeColor As Color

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

    ''' <summary>Marks the field as requiring a value (stored only).</summary>
    Public Property NeedValue() As Boolean
        Get
            Return mNeedValue
        End Get
        Set(ByVal value As Boolean)
            mNeedValue = value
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

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        If Not mFocusApplied Then
            mSavedBackColor = Me.BackColor
            mSavedForeColor = Me.ForeColor
            mFocusApplied = True
            If Not mBackFocusColor.IsEmpty Then Me.BackColor = mBackFocusColor
            If Not mForeFocusColor.IsEmpty Then Me.ForeColor = mForeFocusColor
        End If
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

End Class
