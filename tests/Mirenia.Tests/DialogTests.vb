''' <summary>個人情報一括修正、属性管理一覧、署名簿帳票のテスト（呼び出し元と同じ呼び方で開きます）。</summary>
Public Class DialogTests
    Private Shared Function Prepare() As Constituency
        SignIn()
        ' Clears ids 970001–970009 and 投票区 971/972, so each test starts from known rows whatever
        ' earlier runs left.
        Run("DELETE FROM [選挙人台帳] WHERE [個人番号] BETWEEN 970001 AND 970009;")
        Run("DELETE FROM [署名簿情報] WHERE [個人番号] BETWEEN 970001 AND 970009;")
        Run("DELETE FROM [投票区情報] WHERE [投票区コード] IN ('971','972');")
        Run("INSERT INTO [投票区情報] ([投票区コード],[投票区名]) VALUES ('971','試験第１投票区'),('972','試験第２投票区');")
        Dim c As New Constituency
        ' GetData runs after the insert, so the returned Constituency includes 971 and 972.
        c.GetData(AppGlobal.DB)
        Return c
    End Function

    Private Shared Sub Voter(ByVal id As Long, ByVal day As Date, ByVal polls As String, ByVal sex As Integer, ByVal attr As String)
        ' 名簿区分 is always '0' and the name is "試験 " plus the id, which the attribute and report
        ' tests assert.
        Run("INSERT INTO [選挙人台帳] ([個人番号],[名簿区分],[執行日],[投票区コード],[性別],[漢字氏名],[選挙人属性]) VALUES (@p0,'0',@p1,@p2,@p3,@p4,@p5);",
            id, day, polls, sex, "試験 " & id, attr)
    End Sub

    ''' <summary>show で開いた T の画面で check を行い、閉じます（check の失敗はあとで投げます）。</summary>
    Private Shared Sub WhileShown(Of T As Form)(ByVal check As Action(Of T), ByVal show As Action)
        Dim failure As Exception = Nothing
        ' A WinForms timer ticks on the UI thread inside the modal loop that show starts, so check
        ' runs while ShowDialog is still blocking.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' Ticks before the form is visible return and keep polling every 50 ms.
                Dim frm = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                If frm Is Nothing Then Return
                ' Stopped before check, so a slow check or a message box inside it cannot trigger
                ' another tick.
                timer.Stop()
                Try
                    check(frm)
                Catch ex As Exception
                    failure = ex
                End Try
                ' The form is closed even when check fails; otherwise show would never return.
                frm.Close()
            End Sub
        timer.Start()
        Try
            show()
        Finally
            timer.Dispose()
        End Try
        ' The failure is rethrown after show returns, keeping its original stack trace, so the
        ' test reports the check's own assertion.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    <Fact>
    Public Sub BulkCorrectionChangesTheChosenPollsVotersOnly()
        Dim c = Prepare()
        Voter(970001, #4/25/2027#, "971", 1, "A")
        Voter(970002, #4/25/2027#, "971", 2, "A")
        Voter(970003, #4/25/2027#, "972", 1, "A")
        Dim frm As 情報修正_個人情報一括修正 = New 情報修正_個人情報一括修正(c)
        WhileShown(Of 情報修正_個人情報一括修正)(
            Sub(f)
                ' Choosing 971 raises SelectedIndexChanged, which counts 970001 and 970002, hence
                ' "2 件".
                f.CmbPolls.SelectedItem = f.CmbPolls.Items.Cast(Of CodeItemString).Single(Function(i) i.Code = "971")
                Assert.Contains("2 件", f.LblCount.Text)
                f.CmbItem.SelectedIndex = 0
                f.TxtValue.Text = "B"
                Messages.Clear()
                Answering(DialogResult.Yes, Sub() f.BtnUpdate.PerformClick())
                Assert.Contains(Messages, Function(m) m.Contains("2 件修正しました"))
            End Sub, Sub() frm.ShowDialog())
        frm.Dispose()
        Dim rows = AppGlobal.DB.GetDataTable("SELECT [個人番号],[選挙人属性] FROM [選挙人台帳] WHERE [個人番号] BETWEEN 970001 AND 970003 ORDER BY [個人番号];")
        ' 970003 lives in 972 and keeps A, showing that only the chosen 投票区 changed.
        Assert.Equal({"B", "B", "A"}, rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("選挙人属性"))).ToArray)
    End Sub

    <Fact>
    Public Sub AttributeListShowsTheVotersAttributesWithNames()
        Dim c = Prepare()
        Voter(970004, #4/25/2027#, "972", 2, "施設")
        ' Passed to Show_属性管理情報 so that 性別 2 is shown as 女.
        Dim sexes = {New CodeItemInteger("男", 1), New CodeItemInteger("女", 2)}
        WhileShown(Of 属性管理情報)(
            Sub(f)
                Dim row = f.GridVoters.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("個人番号").Value) = "970004")
                Assert.Equal({"試験 970004", "女", "試験第２投票区", "施設"},
                             {row.Cells("氏名").Value, row.Cells("性別").Value, row.Cells("投票区").Value, row.Cells("選挙人属性").Value})
            End Sub, Sub() FormSelector.Show_属性管理情報(Nothing, c, sexes))
    End Sub

    <Fact>
    Public Sub SignatureReportHoldsThatDaysRowsOnly()
        Prepare()
        Voter(970005, #7/7/2030#, "971", 1, "")
        Voter(970006, #7/14/2030#, "971", 1, "")
        ' 970005 gets two rows on 2030/07/07 (行 3 and 4) and 970006 one on 07/14; the report for
        ' 07/07 must hold 3 and 4 only, in 行 order.
        For Each r In {New Object() {970005, #7/7/2030#, 1, 3}, New Object() {970005, #7/7/2030#, 2, 4}, New Object() {970006, #7/14/2030#, 1, 5}}
            Run("INSERT INTO [署名簿情報] ([個人番号],[名簿区分],[執行日],[処理ID],[簿冊番号],[頁番号],[行番号],[照合]) VALUES (@p0,'0',@p1,@p2,1,1,@p3,0);", r)
        Next
        WhileShown(Of 署名簿帳票)(
            Sub(f)
                ' Filtered to this test's ids, since other rows for that day may exist.
                Dim mine = f.List.Rows.Cast(Of DataRow).Where(Function(r) CStr(r("個人番号")).StartsWith("97000")).ToArray
                Assert.Equal({"3", "4"}, mine.Select(Function(r) CStr(r("行"))).ToArray)
                Assert.All(mine, Sub(r) Assert.Equal("試験 970005", r("氏名")))
            End Sub, Sub() FormSelector.Show_署名簿帳票(#7/7/2030#, Nothing))
    End Sub
End Class
