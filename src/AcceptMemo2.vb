''' <summary>
''' 相違点（メモ）の入力。p_内容 の文字列を編集し、OK なら p_内容 に戻します（キャンセルなら元のまま）。
''' p_個人番号、p_処理ID は対象の選挙人と署名簿の行です。
''' </summary>
Public Class AcceptMemo2
    Inherits Form

    ''' <summary>
    ''' The caller sets this field before ShowDialog and reads it back afterwards. Only OK
    ''' overwrites it.
    ''' </summary>
    Public p_内容 As String
    Public p_個人番号 As Integer
    Public p_処理ID As String

    Friend WithEvents TxtMemo As TextBox
    Friend WithEvents BtnOK, BtnCancel As Button

    Public Sub New()
        Me.Text = "相違点"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(420, 200)
        ' MaxLength limits only what the user types. Longer text assigned to p_内容 is still shown
        ' in full.
        TxtMemo = New TextBox With {.Location = New Point(10, 10), .Size = New Size(400, 140), .Multiline = True, .ScrollBars = ScrollBars.Vertical, .MaxLength = 400}
        BtnOK = New Button With {.Text = "OK", .Location = New Point(240, 160), .Size = New Size(80, 28)}
        BtnCancel = New Button With {.Text = "キャンセル", .Location = New Point(330, 160), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {TxtMemo, BtnOK, BtnCancel})
        Me.CancelButton = BtnCancel
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Copying here rather than in New lets the caller assign p_内容 after constructing the form.
        TxtMemo.Text = p_内容
        MyBase.OnLoad(e)
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOK.Click
        ' Cancel or Esc goes through CancelButton, which skips this line.
        p_内容 = TxtMemo.Text
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
