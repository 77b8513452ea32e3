''' <summary>
''' DataGridView used by the screens; the designers set only standard DataGridView properties.
''' Rows are kept at least one line of the cell font high: Mono draws no text in a cell that is lower than a line
''' of its font, which happens when a designer font missing on the machine is replaced by a taller one.
''' A double-click on the cell being edited is reported as a double-click on the cell (CellDoubleClick): with
''' EditOnEnter the editing box, not the grid, receives the clicks. A double-click on a row header raises
''' RowHeaderMouseDoubleClick where the grid itself does not (Mono).
''' </summary>
Public Class ControlDataGridView
    Inherits DataGridView

    Private mRowHeaderDoubleClicked As Boolean

    Protected Overrides Sub OnRowsAdded(ByVal e As DataGridViewRowsAddedEventArgs)
        Dim intMinHeight As Integer = If(Me.DefaultCellStyle.Font, Me.Font).Height + 5
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            If Me.Rows(i).Height < intMinHeight Then Me.Rows(i).Height = intMinHeight
        Next
        MyBase.OnRowsAdded(e)
    End Sub

    Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
        RemoveHandler e.Control.DoubleClick, AddressOf editingControl_DoubleClick
        AddHandler e.Control.DoubleClick, AddressOf editingControl_DoubleClick
        MyBase.OnEditingControlShowing(e)
    End Sub

    Private Sub editingControl_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        If Me.CurrentCell IsNot Nothing Then OnCellDoubleClick(New DataGridViewCellEventArgs(Me.CurrentCell.ColumnIndex, Me.CurrentCell.RowIndex))
    End Sub

    Protected Overrides Sub OnRowHeaderMouseDoubleClick(ByVal e As DataGridViewCellMouseEventArgs)
        mRowHeaderDoubleClicked = True
        MyBase.OnRowHeaderMouseDoubleClick(e)
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
        mRowHeaderDoubleClicked = False
        MyBase.OnMouseDoubleClick(e)
        Dim hit As HitTestInfo = Me.HitTest(e.X, e.Y)
        If Not mRowHeaderDoubleClicked AndAlso hit.Type = DataGridViewHitTestType.RowHeader Then
            OnRowHeaderMouseDoubleClick(New DataGridViewCellMouseEventArgs(-1, hit.RowIndex, e.X, e.Y, e))
        End If
    End Sub
End Class
