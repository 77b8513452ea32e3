''' <summary>
''' DataGridView used by the screens; the designers set only standard DataGridView properties.
''' </summary>
Public Class ControlDataGridView
    Inherits DataGridView

End Class
