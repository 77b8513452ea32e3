''' <summary>
''' Menu button: focus colours, flat style switch and images for the normal, hover and disabled states.
''' </summary>
Public Class ControlButtonMenu
    Inherits Button

    Private mFlat As Boolean
    Private mNormalImage As Image
    Private mSelectImage As Image
    Private mDisenabledImage As Image

    Private mFocus As FocusColorState
    Private mHover As Boolean

    ''' <summary>Back colour while the button has focus (Empty = unchanged).</summary>
    Public Property BackFocus As Color = Color.Empty

    ''' <summary>Fore colour while the button has focus (Empty = unchanged).</summary>
    Public Property ForeFocusColor As Color = Color.Empty

    ''' <summary>True = FlatStyle.Flat, False = FlatStyle.Standard.</summary>
    Public Property Flat() As Boolean
        Get
            Return mFlat
        End Get
        Set(ByVal value As Boolean)
            mFlat = value
            Me.FlatStyle = If(value, FlatStyle.Flat, FlatStyle.Standard)
        End Set
    End Property

    ''' <summary>Image shown in the normal state.</summary>
    Public Property NormalImage() As Image
        Get
            Return mNormalImage
        End Get
        Set(ByVal value As Image)
            mNormalImage = value
            updateImage()
        End Set
    End Property

    ''' <summary>Image shown while the mouse is over the button.</summary>
    Public Property SelectImage() As Image
        Get
            Return mSelectImage
        End Get
        Set(ByVal value As Image)
            mSelectImage = value
            updateImage()
        End Set
    End Property

    ''' <summary>Image shown while the button is disabled.</summary>
    Public Property DisenabledImage() As Image
        Get
            Return mDisenabledImage
        End Get
        Set(ByVal value As Image)
            mDisenabledImage = value
            updateImage()
        End Set
    End Property

    Private Sub updateImage()
        ShowStateImage(Me, mHover, mNormalImage, mSelectImage, mDisenabledImage)
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        updateImage()
        MyBase.OnEnabledChanged(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        mHover = True
        updateImage()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        mHover = False
        updateImage()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        EnterFocusColors(Me, mFocus, BackFocus, ForeFocusColor)
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        LeaveFocusColors(Me, mFocus)
        MyBase.OnLeave(e)
    End Sub

End Class
