''' <summary>
''' Owner-drawn list box that paints selected items in SelectionBackColor/SelectionForeColor,
''' with Enter/Tab focus keys.
''' </summary>
Public Class ControlBasisListBox
    Inherits ListBox

    Private mSelectionBackColor As Color = SystemColors.Highlight
    Private mSelectionForeColor As Color = SystemColors.HighlightText

    Public Sub New()
        MyBase.New()
        Me.DrawMode = DrawMode.OwnerDrawFixed
        Me.ItemHeight = Math.Min(255, Me.Font.Height)
    End Sub

    ''' <summary>Back colour of selected items.</summary>
    Public Property SelectionBackColor() As Color
        Get
            Return mSelectionBackColor
        End Get
        Set(ByVal value As Color)
            mSelectionBackColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>Fore colour of selected items.</summary>
    Public Property SelectionForeColor() As Color
        Get
            Return mSelectionForeColor
        End Get
        Set(ByVal value As Color)
            mSelectionForeColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>Enter (Shift+Enter) moves focus to the next (previous) control.</summary>
    Public Property UseKeyFocusEnter As Boolean

    ''' <summary>Tab moves focus; when False the Tab key does not leave the control.</summary>
    Public Property UseKeyFocusTab As Boolean = True

    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        MyBase.OnFontChanged(e)
        Me.ItemHeight = Math.Min(255, Me.Font.Height)
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        Dim selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
        Dim back As Color = If(selected, mSelectionBackColor, Me.BackColor)
        Dim fore As Color = If(selected, mSelectionForeColor, Me.ForeColor)
        Using brush As New SolidBrush(back)
            e.Graphics.FillRectangle(brush, e.Bounds)
        End Using
        If e.Index >= 0 AndAlso e.Index < Me.Items.Count Then
            TextRenderer.DrawText(e.Graphics, Me.GetItemText(Me.Items(e.Index)), Me.Font, e.Bounds, fore, _
                TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Return ProcessFocusKey(Me, keyData, UseKeyFocusEnter, UseKeyFocusTab) OrElse MyBase.ProcessDialogKey(keyData)
    End Function

End Class
