''' <summary>
''' Button with focus colours, focus font/image, a focus frame and Enter/Tab/arrow focus keys.
''' </summary>
Public Class ControlBasisButton
    Inherits Button

    Private mBackFocusImage As Image
    Private mDisenabledImage As Image
    Private mIsInvertView As Boolean
    Private mPaintFocusFrame As Boolean

    Private mFocus As FocusColorState
    Private mSavedFont As Font
    Private mImageSwapped As Boolean
    Private mSavedImage As Image

    ''' <summary>Back colour while the button has focus (Empty = unchanged).</summary>
    Public Property BackFocus As Color = Color.Empty

    ''' <summary>Fore colour while the button has focus (Empty = unchanged).</summary>
    Public Property ForeFocusColor As Color = Color.Empty

    ''' <summary>Font while the button has focus (Nothing = unchanged).</summary>
    Public Property FocusFont As Font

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
    Public Property UseKeyFocusArrow As Boolean

    ''' <summary>Enter (Shift+Enter) moves focus to the next (previous) control instead of clicking.</summary>
    Public Property UseKeyFocusEnter As Boolean

    ''' <summary>Tab moves focus; when False the Tab key does not leave the button.</summary>
    Public Property UseKeyFocusTab As Boolean = True

    Private Sub updateImage()
        Dim want As Image = Nothing
        If Not Me.Enabled Then
            want = mDisenabledImage
        ElseIf mFocus.Applied Then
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
        If EnterFocusColors(Me, mFocus, BackFocus, ForeFocusColor) Then
            mSavedFont = Me.Font
            If FocusFont IsNot Nothing Then Me.Font = FocusFont
            updateImage()
            Me.Invalidate()
        End If
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        If LeaveFocusColors(Me, mFocus) Then
            Me.Font = mSavedFont
            updateImage()
            Me.Invalidate()
        End If
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If mPaintFocusFrame AndAlso mFocus.Applied Then
            Using pen As New Pen(Me.ForeColor, 2)
                e.Graphics.DrawRectangle(pen, 4, 4, Me.ClientSize.Width - 9, Me.ClientSize.Height - 9)
            End Using
        End If
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Return ProcessFocusKey(Me, keyData, UseKeyFocusEnter, UseKeyFocusTab, UseKeyFocusArrow) OrElse MyBase.ProcessDialogKey(keyData)
    End Function

End Class
