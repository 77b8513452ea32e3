''' <summary>
''' Menu button: focus colours, flat style switch and images for the normal, hover and disabled states.
''' </summary>
Public Class ControlButtonMenu
    Inherits Button

    Private mBackFocus As Color = Color.Empty
    Private mForeFocusColor As Color = Color.Empty
    Private mFlat As Boolean
    Private mNormalImage As Image
    Private mSelectImage As Image
    Private mDisenabledImage As Image

    Private mFocusApplied As Boolean
    Private mSavedBackColor As Color
    Private mSavedForeColor As Color
    Private mHover As Boolean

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
        If mNormalImage Is Nothing AndAlso mSelectImage Is Nothing AndAlso mDisenabledImage Is Nothing Then Return
        If Not Me.Enabled AndAlso mDisenabledImage IsNot Nothing Then
            Me.Image = mDisenabledImage
        ElseIf Me.Enabled AndAlso mHover AndAlso mSelectImage IsNot Nothing Then
            Me.Image = mSelectImage
        Else
            Me.Image = mNormalImage
        End If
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
        If Not mFocusApplied Then
            mSavedBackColor = Me.BackColor
            mSavedForeColor = Me.ForeColor
            mFocusApplied = True
            If Not mBackFocus.IsEmpty Then Me.BackColor = mBackFocus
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

End Class
