''' <summary>
''' Drives the Login form against the database: a wrong password keeps it visible with a refusal
''' message, the right one hides it, signs the user in and opens a Menu, and closing that Menu with
''' Retry shows the Login form again.
''' </summary>
Public Class LoginTests
    <Fact>
    Public Sub MatchingPasswordOpensTheMenuAndWrongOneIsRefused()
        Run("DELETE FROM [ユーザー情報] WHERE [ID] = 'tester';")
        Run("INSERT INTO [ユーザー情報] ([ID],[パスワード],[グループ]) VALUES ('tester', 'secret', 'G1');")
        Using frm As New Login
            frm.Show()
            frm.TxtUserID.Text = "tester"
            frm.TxtPassword.Text = "wrong"
            Messages.Clear()
            ' Answering OK closes the refusal message box so the click can return.
            Answering(DialogResult.OK, Sub() frm.BtnLogin.PerformClick())
            Assert.True(frm.Visible)
            Assert.Contains(Messages, Function(m) m.Contains("パスワードが正しくありません"))

            frm.TxtPassword.Text = "secret"
            frm.BtnLogin.PerformClick()
            Assert.False(frm.Visible)
            Assert.Equal("tester", AppGlobal.User.UserID)
            Dim menu = Application.OpenForms.OfType(Of Menu).Single
            menu.DialogResult = DialogResult.Retry
            menu.Close()
            Assert.True(frm.Visible)
        End Using
    End Sub
End Class
