''' <summary>
''' 個人情報一括修正（個人情報修正画面の「一括修正」から開くダイアログ）。
''' 投票区を選び、その投票区の選挙人全員の [選挙人台帳] の１項目（選挙人属性・投票区・簿冊番号）を新しい値にします。
''' 対象件数を表示し、確認のうえ１つのトランザクションで書き込みます。新しい値が空なら項目を空（NULL）にします。
''' </summary>
Public Class 情報修正_個人情報一括修正

    Public Sub New(ByVal constituency As Constituency)
        InitializeComponent()
        Me.MstConstituency = constituency
        For Each row As DataRow In constituency.Polls.Rows
            ' The display text joins code and name; Code holds the bare 投票区コード that the queries
            ' use.
            CmbPolls.Items.Add(New CodeItemString(CStr(row("投票区コード")) & " " & GetString(row("投票区名")), CStr(row("投票区コード"))))
        Next
        '一括修正できる項目（Code は [選挙人台帳] の列名）
        CmbItem.Items.Add(New CodeItemString("選挙人属性", "選挙人属性"))
        CmbItem.Items.Add(New CodeItemString("投票区（コード）", "投票区コード"))
        CmbItem.Items.Add(New CodeItemString("簿冊番号", "簿冊番号"))
        If CmbPolls.Items.Count > 0 Then CmbPolls.SelectedIndex = 0
        ' Setting SelectedIndex raises SelectedIndexChanged, which fills LblCount when the dialog
        ' opens; with no 投票区 the label keeps its designer text.
        CmbItem.SelectedIndex = 0
    End Sub

    ''' <summary>選んだ投票区の選挙人の件数</summary>
    Private Function countVoters() As Integer
        ' With no selection the count is 0.
        If CmbPolls.SelectedItem Is Nothing Then Return 0
        Return CInt(DB.GetDataTable("SELECT COUNT(*) FROM [選挙人台帳] WHERE [投票区コード] = @p0;", CType(CmbPolls.SelectedItem, CodeItemString).Code).Rows(0)(0))
    End Function

    Private Sub CmbPolls_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbPolls.SelectedIndexChanged
        Try
            LblCount.Text = "対象の選挙人　" & countVoters() & " 件"
        Catch ex As Exception
            ShowErrorBox(User, "選挙人の件数の取得中にエラーが発生しました。", ex)
        End Try
    End Sub

    Private Sub BtnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnUpdate.Click
        If CmbPolls.SelectedItem Is Nothing Then Return
        Dim strPolls As String = CType(CmbPolls.SelectedItem, CodeItemString).Code
        Dim item As CodeItemString = CType(CmbItem.SelectedItem, CodeItemString)
        Dim strValue As String = TxtValue.Text.Trim
        ' An empty entry becomes DBNull, so the column is set to NULL; otherwise the trimmed text
        ' is written.
        Dim objValue As Object = If(strValue = "", CObj(DBNull.Value), strValue)
        Dim intValue As Integer
        ' Only 簿冊番号 is converted to Integer: "12" is written as 12, and "1a" stops here with a
        ' message.
        If strValue <> "" AndAlso item.Code = "簿冊番号" Then
            If Not Format.TryParseInteger(strValue, intValue) Then
                ShowInformationBox(Me, "簿冊番号は数字で入力してください。")
                TxtValue.Focus()
                Return
            End If
            objValue = intValue
        End If
        ' A new 投票区コード must exist in the constituency master; an empty value skips this check and
        ' clears the column.
        If strValue <> "" AndAlso item.Code = "投票区コード" AndAlso MstConstituency.GetPollsName(strValue) = "" Then
            ShowInformationBox(Me, "投票区コード「" & strValue & "」の投票区はありません。")
            TxtValue.Focus()
            Return
        End If

        ' The count is read again just before the confirmation, so the message shows the current
        ' number of voters.
        Dim intCount As Integer = countVoters()
        If intCount = 0 Then
            ShowInformationBox(Me, "この投票区に選挙人はいません。")
            Return
        End If
        If Not ShowQuestionBox(Me, CmbPolls.Text & " の選挙人 " & intCount & " 件の「" & item.Text & "」を「" & strValue & "」に修正します。↓よろしいですか？", False) Then Return

        Dim intUpdated As Integer
        Try
            DB.OpenConnection(False)
            Dim tran = DB.GetDataTransaction(IsolationLevel.ReadCommitted)
            ' The column name comes from item.Code, taken from the CmbItem entries added in the
            ' constructor; the value, user and 投票区 are passed as parameters. The update time is
            ' the database server's time, from GetServerNowSql.
            intUpdated = DB.ExecuteCommandSql(DB.GetDataCommand()(0),
                "UPDATE [選挙人台帳] SET [" & item.Code & "] = @p0, [UpdateTime] = " & DB.GetServerNowSql() & ", [UpdateUser] = @p1 WHERE [投票区コード] = @p2;",
                objValue, User.UserID, strPolls)
            tran(0).Commit()
        Catch ex As Exception
            ShowErrorBox(User, "一括修正中にエラーが発生しました。修正は取り消されました。", ex)
            Return
        Finally
            DB.CloseConnection(False)
        End Try
        ShowInformationBox(Me, intUpdated & " 件修正しました。")
        ' Refreshes LblCount. For example, after moving every voter of 971 to 972, the count for
        ' 971 shows 0 件.
        CmbPolls_SelectedIndexChanged(Nothing, EventArgs.Empty)
    End Sub
End Class
