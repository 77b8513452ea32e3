''' <summary>
''' Menu toggle (check box shown as a button) with images for the normal,
''' checked-or-hover and disabled states.
''' </summary>
Public Class ControlToggleMenu
    Inherits CheckBox

    Private mNormalImage As Image
    Private mSelectImage As Image
    Private mDisenabledImage As Image
    Private mHover As Boolean

    Public Sub New()
        MyBase.New()
        Me.Appearance = Appearance.Button
    End Sub

    ''' <summary>Image shown in the normal (unchecked) state.</summary>
    Public Property NormalImage() As Image
        Get
            Return mNormalImage
        End Get
        Set(ByVal value As Image)
            mNormalImage = value
            updateImage()
        End Set
    End Property

    ''' <summary>Image shown while checked or while the mouse is over the control.</summary>
    Public Property SelectImage() As Image
        Get
            Return mSelectImage
        End Get
        Set(ByVal value As Image)
            mSelectImage = value
            updateImage()
        End Set
    End Property

    ''' <summary>Image shown while the control is disabled.</summary>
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
        ShowStateImage(Me, Me.Checked OrElse mHover, mNormalImage, mSelectImage, mDisenabledImage)
    End Sub

    Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
        updateImage()
        MyBase.OnCheckedChanged(e)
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

End Class
