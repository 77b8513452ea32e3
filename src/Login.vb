''' <summary>
''' 起動画面。[ユーザー情報] の ID とパスワードを確かめ、共有オブジェクト（AppGlobal）を用意してメニューを開きます。
''' メニューを開いている間は隠れて残り、メニューが閉じるとアプリケーションを終了します（ログアウトなら再び表示します）。
''' </summary>
Public Class Login

    Private Sub BtnLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnLogin.Click
        If TxtUserID.Text.Trim = "" Then
            MessageBox.Show(Me, "IDを入力してください。", My.Resources.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TxtUserID.Focus()
            Return
        End If
        Try
            ' The Database object is created only on the first login and kept across logouts,
            ' while the format converter and the other shared objects below are replaced on every
            ' login.
            If AppGlobal.DB Is Nothing Then AppGlobal.DB = New Database
            AppGlobal.Format = New FormatConverter
            ' The ID is trimmed but the password is passed exactly as typed; both go in as the
            ' query parameters @p0 and @p1.
            Dim users As DataTable = AppGlobal.DB.GetDataTable("SELECT [ID],[グループ] FROM [ユーザー情報] WHERE [ID] = @p0 AND [パスワード] = @p1;", TxtUserID.Text.Trim, TxtPassword.Text)
            If users.Rows.Count = 0 Then
                MessageBox.Show(Me, "IDまたはパスワードが正しくありません。", My.Resources.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                TxtPassword.Clear()
                TxtPassword.Focus()
                Return
            End If
            ' A NULL group becomes an empty string, so GroupName is never Nothing.
            Dim user As New UserAccount With {.UserID = CStr(users.Rows(0)("ID")), .GroupName = If(IsDBNull(users.Rows(0)("グループ")), "", CStr(users.Rows(0)("グループ")))}
            ' Restrictions, settings and election data are all read through the same DB; an
            ' exception in any of these steps is shown with its inner message, and the login
            ' screen stays open.
            user.GetRestrictions(AppGlobal.DB)
            AppGlobal.User = user
            AppGlobal.System = New SystemSetting
            AppGlobal.System.GetData(AppGlobal.DB)
            AppGlobal.Terminal = New TerminalSetting
            AppGlobal.Terminal.GetData(AppGlobal.DB)
            AppGlobal.Msg = New MessageDialog
            AppGlobal.Election = New ElectionInformation
            AppGlobal.Election.GetData(AppGlobal.DB)
        Catch ex As Exception
            MessageBox.Show(Me, "ログインできません。" & vbCrLf & ex.Message & If(ex.InnerException Is Nothing, "", vbCrLf & ex.InnerException.Message),
                            My.Resources.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        ' The password is cleared before the menu opens, so it is empty when the form is shown
        ' again after a logout.
        TxtPassword.Clear()
        ' The login form is only hidden, not closed, so that Menu_FormClosed can show it again or
        ' close it once the menu closes.
        Dim frmMenu As New Menu(0)
        AddHandler frmMenu.FormClosed, AddressOf Menu_FormClosed
        Me.Hide()
        frmMenu.Show()
    End Sub

    ''' <summary>ログアウト（DialogResult.Retry）ならログイン画面に戻り、それ以外は終了します。</summary>
    Private Sub Menu_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        If CType(sender, Form).DialogResult = DialogResult.Retry Then
            ' Only the user is cleared here; the other shared objects stay until the next login
            ' replaces them.
            AppGlobal.User = Nothing
            Me.Show()
            TxtUserID.Focus()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub BtnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
