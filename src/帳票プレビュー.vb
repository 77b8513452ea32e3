Imports System.Drawing.Printing

''' <summary>
''' 帳票の印刷プレビュー画面（属性管理一覧と署名簿帳票が使います）。Document のページを表示し、「印刷」で既定のプリンタへ印刷します。
''' Mono の PrintPreviewDialog は印刷ボタンで印刷しないため、PrintPreviewControl と印刷ボタンで作っています。
''' </summary>
Public Class 帳票プレビュー
    Inherits Form

    ''' <summary>
    ''' A zoom of 1.0 shows the pages at full size, with no fit-to-window scaling.
    ''' </summary>
    Friend ReadOnly PreviewControl As New PrintPreviewControl With {.Dock = DockStyle.Fill, .Zoom = 1.0, .UseAntiAlias = True}
    Friend WithEvents BtnPrint As New Button With {.Text = "印刷", .Size = New Size(105, 32), .Dock = DockStyle.Right}
    ''' <summary>
    ''' Together with CancelButton, this makes both a click and the Esc key close the dialog with
    ''' DialogResult.Cancel.
    ''' </summary>
    Friend ReadOnly BtnClose As New Button With {.Text = "閉じる", .Size = New Size(105, 32), .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 44, .Padding = New Padding(8, 6, 8, 6)}
        buttons.Controls.Add(BtnPrint)
        buttons.Controls.Add(New Label With {.Dock = DockStyle.Right, .Width = 10})
        buttons.Controls.Add(BtnClose)
        Me.Controls.Add(PreviewControl)
        Me.Controls.Add(buttons)
        Me.CancelButton = BtnClose
        Me.Font = New Font("MS UI Gothic", 10.0!)
        Me.Size = New Size(900, 700)
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub BtnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPrint.Click
        'プレビューが文書に残したプレビュー用の PrintController を、プリンタ用に戻してから印刷する
        Me.Document.PrintController = New StandardPrintController
        Me.Document.Print()
    End Sub

    ''' <summary>表示・印刷する文書</summary>
    Public Property Document As PrintDocument
        Get
            ' No field backs this property, so setting it hands the document to PreviewControl,
            ' which then renders its pages.
            Return PreviewControl.Document
        End Get
        Set(ByVal value As PrintDocument)
            PreviewControl.Document = value
        End Set
    End Property
End Class
