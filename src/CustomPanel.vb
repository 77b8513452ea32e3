''' <summary>
''' Panel that draws a border of BorderWidth pixels in BorderColor inside its client area.
''' </summary>
Public Class CustomPanel
    Inherits Panel

    Private mBorderColor As Color = Color.Black
    Private mBorderWidth As Integer = 1

    Public Sub New()
        MyBase.New()
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

    ''' <summary>Colour of the drawn border.</summary>
    Public Property BorderColor() As Color
        Get
            Return mBorderColor
        End Get
        Set(ByVal value As Color)
            mBorderColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>Width of the drawn border in pixels (0 = none).</summary>
    Public Property BorderWidth() As Integer
        Get
            Return mBorderWidth
        End Get
        Set(ByVal value As Integer)
            mBorderWidth = Math.Max(0, value)
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If mBorderWidth > 0 Then
            ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, _
                mBorderColor, mBorderWidth, ButtonBorderStyle.Solid, _
                mBorderColor, mBorderWidth, ButtonBorderStyle.Solid, _
                mBorderColor, mBorderWidth, ButtonBorderStyle.Solid, _
                mBorderColor, mBorderWidth, ButtonBorderStyle.Solid)
        End If
    End Sub

End Class
