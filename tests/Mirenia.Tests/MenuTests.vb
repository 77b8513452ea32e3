''' <summary>
''' Opens the Menu by logging in through the Login form, then checks that グループ情報 rows disable the
''' buttons they name. It also checks that toggle buttons show their panel beside the parent panel,
''' hide the other panels when another toggle is checked, and hide their own panel when unchecked.
''' </summary>
Public Class MenuTests
    Private Function OpenMenuAs(ByVal id As String) As Menu
        Dim frm As New Login
        frm.TxtUserID.Text = id
        frm.TxtPassword.Text = "pw"
        frm.Show()
        frm.BtnLogin.PerformClick()
        ' Single expects exactly one open Menu; a failed login or a Menu left open by another test
        ' makes it throw.
        Return Application.OpenForms.OfType(Of Menu).Single
    End Function

    <Fact>
    Public Sub GroupRestrictionsDisableTheirButtons()
        Run("DELETE FROM [ユーザー情報] WHERE [ID] = 'menuuser';")
        Run("DELETE FROM [グループ情報] WHERE [グループ] = 'MENUG';")
        Run("INSERT INTO [ユーザー情報] ([ID],[パスワード],[グループ]) VALUES ('menuuser', 'pw', 'MENUG');")
        Run("INSERT INTO [グループ情報] VALUES ('MENUG', 'GUEST', 603, 0), ('MENUG', 'GUEST', 601, 1), ('MENUG', 'PRINT', 0, 0), ('MENUG', 'POWER', 623, 0);")
        Dim menu = OpenMenuAs("menuuser")
        Try
            Assert.False(menu.BtnMenu603.Enabled)
            Assert.False(menu.BtnMenu5.Enabled)
            Assert.False(menu.BtnMenu623.Enabled)
            Assert.True(menu.BtnMenu601.Enabled)
            Assert.True(menu.BtnMenu8.Enabled)
        Finally
            menu.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TogglesShowTheirPanelBesideThemAndHideIt()
        Dim menu = OpenMenuAs("menuuser")
        Try
            menu.BtnMenu6.Checked = True
            menu.BtnMenu60.Checked = True
            Assert.True(menu.PnlMenu60.Visible)
            ' The submenu panel must start at or to the right of the parent panel's right edge.
            Assert.True(menu.PnlMenu60.Left >= menu.PnlMenu6.Right)
            menu.BtnMenu61.Checked = True
            Assert.False(menu.PnlMenu60.Visible)
            Assert.True(menu.PnlMenu61.Visible)
            menu.BtnMenu7.Checked = True
            Assert.False(menu.PnlMenu6.Visible)
            Assert.False(menu.PnlMenu61.Visible)
            Assert.True(menu.PnlMenu70.Visible)
            ' The panel for 7 must fit entirely inside the menu's client area.
            Assert.True(menu.ClientRectangle.Contains(menu.PnlMenu70.Bounds))
            menu.BtnMenu7.Checked = False
            Assert.False(menu.PnlMenu70.Visible)
        Finally
            menu.Close()
        End Try
    End Sub
End Class
