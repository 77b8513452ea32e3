''' <summary>
''' Button with focus colours, focus font/image, a focus frame and Enter/Tab/arrow focus keys.
''' </summary>
Public Class ControlBasisButton
    Inherits Button

    Private mBackFocus As Color = Color.Empty
    Private mForeFocusColor As Color = Color.Empty
    Private mFocusFont As Font
    Private mBackFocusImage As Image
    Private mDisenabledImage As Image
    Private mIsInvertView As Boolean
    Private mPaintFocusFrame As Boolean
    Private mUseKeyFocusArrow As Boolean
    Private mUseKeyFocusEnter As Boolean
    Private mUseKeyFocusTab As Boolean = True

    Private mHasFocus As Boolean
    Private mSavedBackColor As Color
    Private mSavedForeColor As Color
    Private mSavedFont As Font
    Private mImageSwapped As Boolean
    Private mSavedImage As Image

    ''' <summary>Back colour while the button has focus (Empty = unchanged).</summary>
    Public Property BackFocus() As Color
        Get
            Return mBackFocus
        End Get
        Set(ByVal value As Color)
            mBackFocus = value
        End Set
    End Property

    ''' <summary>Fore colour while the button has focus (Empty = unchanged).</summary>
    Public Property ForeFocusColor() As Color
        Get
            Return mForeFocusColor
        End Get
        Set(ByVal value As Color)
            mForeFocusColor = value
        End Set
    End Property

    ''' <summary>Font while the button has focus (Nothing = unchanged).</summary>
    Public Property FocusFont() As Font
        Get
            Return mFocusFont
        End Get
        Set(ByVal value As Font)
            mFocusFont = value
        End Set
    End Property

    ''' <summary>Image shown while the button has focus (Nothing = unchanged).</summary>
    Public Property BackFocusImage() As Image
        Get
            Return mBackFocusImage
        End Get
        Set(ByVal value As Image)
            mBackFocusImage = value
            updateImage()
        End Set
    End Property

    ''' <summary>Image shown while the button is disabled (Nothing = unchanged).</summary>
    Public Property DisenabledImage() As Image
        Get
            Return mDisenabledImage
        End Get
        Set(ByVal value As Image)
            mDisenabledImage = value
            updateImage()
        End Set
    End Property

    ''' <summary>Show the button with BackColor and ForeColor swapped.</summary>
    Public Property IsInvertView() As Boolean
        Get
            Return mIsInvertView
        End Get
        Set(ByVal value As Boolean)
            If value <> mIsInvertView Then
                mIsInvertView = value
                Dim back As Color = Me.BackColor
                Me.BackColor = Me.ForeColor
                Me.ForeColor = back
            End If
        End Set
    End Property

    ''' <summary>Draw a frame in the fore colour while the button has focus.</summary>
    Public Property PaintFocusFrame() As Boolean
        Get
            Return mPaintFocusFrame
        End Get
        Set(ByVal value As Boolean)
            mPaintFocusFrame = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>Arrow keys move focus (Down/Right next, Up/Left previous); when False they do not.</summary>
    Public Property UseKeyFocusArrow() As Boolean
        Get
            Return mUseKeyFocusArrow
        End Get
        Set(ByVal value As Boolean)
            mUseKeyFocusArrow = value
        End Set
    End Property

    ''' <summary>Enter (Shift+Enter) moves focus to the next (previous) control instead of clicking.</summary>
    Public Property UseKeyFocusEnter() As Boolean
        Get
            Return mUseKeyFocusEnter
        End Get
        Set(ByVal value As Boolean)
            mUseKeyFocusEnter = value
        End Set
    End Property

    ''' <summary>Tab moves focus; when False the Tab key does not leave the button.</summary>
    Public Property UseKeyFocusTab() As Boolean
        Get
            Return mUseKeyFocusTab
        End Get
        Set(ByVal value As Boolean)
            mUseKeyFocusTab = value
        End Set
    End Property

    Private Sub updateImage()
        Dim want As Image = Nothing
        If Not Me.Enabled Then
            want = mDisenabledImage
        ElseIf mHasFocus Then
            want = mBackFocusImage
        End If
        If mImageSwapped Then
            mImageSwapped = False
            Me.Image = mSavedImage
        End If
        If want IsNot Nothing Then
            mSavedImage = Me.Image
            mImageSwapped = True
            Me.Image = want
        End If
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        updateImage()
        MyBase.OnEnabledChanged(e)
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        If Not mHasFocus Then
            mHasFocus = True
            mSavedBackColor = Me.BackColor
            mSavedForeColor = Me.ForeColor
            mSavedFont = Me.Font
            If Not mBackFocus.IsEmpty Then Me.BackColor = mBackFocus
            If Not mForeFocusColor.IsEmpty Then Me.ForeColor = mForeFocusColor
            If mFocusFont IsNot Nothing Then Me.Font = mFocusFont
            updateImage()
            Me.Invalidate()
        End If
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        If mHasFocus Then
            mHasFocus = False
            Me.BackColor = mSavedBackColor
            Me.ForeColor = mSavedForeColor
            Me.Font = mSavedFont
            updateImage()
            Me.Invalidate()
        End If
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If mPaintFocusFrame AndAlso mHasFocus Then
            Using pen As New Pen(Me.ForeColor, 2)
                e.Graphics.DrawRectangle(pen, 4, 4, Me.ClientSize.Width - 9, Me.ClientSize.Height - 9)
            End Using
        End If
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Dim key As Keys = keyData And Keys.KeyCode
        If (keyData And (Keys.Control Or Keys.Alt)) = Keys.None Then
            Dim forward As Boolean = (keyData And Keys.Shift) = Keys.None
            Dim move As Boolean = False
            Select Case key
                Case Keys.Enter
                    move = mUseKeyFocusEnter
                Case Keys.Tab
                    If Not mUseKeyFocusTab Then Return True
                Case Keys.Up, Keys.Left, Keys.Down, Keys.Right
                    If Not mUseKeyFocusArrow Then Return True
                    move = True
                    forward = (key = Keys.Down OrElse key = Keys.Right)
            End Select
            If move Then
                Dim host As Control = Me.FindForm()
                If host Is Nothing Then host = Me.Parent
                If host IsNot Nothing Then
                    host.SelectNextControl(Me, forward, True, True, True)
                    Return True
                End If
            End If
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

End Class
