''' <summary>４か月抹消一括登録（情報修正_４ヶ月抹消一括 / 一覧形式）のテスト。基準日は 1990/06/15（他の行と重ならない日付）。</summary>
Public Class FourMonthRemovalTests
    Private Shared Sub AddVoterChange(ByVal no As Long, ByVal code As Integer, ByVal day As Integer)
        ' The FROM DUAL … NOT EXISTS form inserts the 台帳 row only once per 個人番号, so one voter can
        ' be given several change rows.
        Run("INSERT INTO [選挙人台帳] ([個人番号],[名簿区分],[執行日],[漢字氏名]) SELECT @p0,'0','2027-04-25',@p1 FROM DUAL WHERE NOT EXISTS (SELECT * FROM [選挙人台帳] WHERE [個人番号]=@p0);", no, "試験" & no)
        ' 異動事由種別 is fixed at 2 here; the registered row takes its 種別 from the master instead,
        ' which the first test checks as 3.
        Run("INSERT INTO [選挙人異動情報] ([個人番号],[名簿区分],[執行日],[異動事由種別],[異動事由コード],[異動日]) VALUES (@p0,'0','2027-04-25',2,@p1,@p2);", no, code, day)
    End Sub

    Private Shared Sub Reset()
        Run("DELETE FROM [選挙人異動情報] WHERE [個人番号] BETWEEN 900801 AND 900809;")
        Run("DELETE FROM [選挙人台帳] WHERE [個人番号] BETWEEN 900801 AND 900809;")
    End Sub

    <Fact>
    Public Sub MoveFiveMonthsOldIsRegisteredAndThreeMonthsOldIsNot()
        SignIn()
        Reset()
        ' Against the base date 1990/06/15, 19900115 is old enough and 19900315 is not, so one
        ' target is expected.
        AddVoterChange(900801, 21, 19900115)
        AddVoterChange(900802, 21, 19900315)
        Using frm As New 情報修正_４ヶ月抹消一括
            frm.Show()
            frm.BaseDateTextbox.Text = "1990/06/15"
            frm.SearchButton.PerformClick()
            Assert.Equal("対象者：1 件", frm.CountLabel.Text)
            Messages.Clear()
            Answering(DialogResult.Yes, Sub() frm.RegisterButton.PerformClick())
            Assert.Contains(Messages, Function(m) m.Contains("1 件の異動を登録しました"))
            ' The search after registering finds 0, because 900801 now has a code-33 row.
            Assert.Equal("対象者：0 件", frm.CountLabel.Text)
        End Using
        Dim rows = AppGlobal.DB.GetDataTable("SELECT [個人番号],[異動事由種別],[異動日] FROM [選挙人異動情報] WHERE [個人番号] IN (900801,900802) AND [異動事由コード]=33;")
        Assert.Equal(1, rows.Rows.Count)
        Assert.Equal(900801L, CLng(rows.Rows(0)(0)))
        Assert.Equal(3, CInt(rows.Rows(0)(1)))
        ' 異動日 is the base date as yyyyMMdd.
        Assert.Equal(19900615, CInt(rows.Rows(0)(2)))
    End Sub

    <Fact>
    Public Sub VoterWithTheRowIsNotTakenAgainAndTheCheckboxOmitsItsCode()
        SignIn()
        Reset()
        AddVoterChange(900803, 21, 19900115)
        ' 900803 already has code 33, so it must not be listed.
        AddVoterChange(900803, 33, 19900201)
        AddVoterChange(900804, 21, 19900115)
        ' 900804 has code 32: it is listed at first, and checking OmitCheckBox must drop it.
        AddVoterChange(900804, 32, 19900201)
        Using frm As New 情報修正_一覧形式_４ヶ月抹消一括
            frm.Show()
            frm.BaseDateTextbox.Text = "1990/06/15"
            frm.SearchButton.PerformClick()
            ' Only this test's ids are compared; cell 1 is 個人番号.
            Dim listed = Function() frm.TargetDGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CLng(r.Cells(1).Value)).Where(Function(n) n >= 900801 AndAlso n <= 900809).ToArray
            Assert.Equal({900804L}, listed())
            frm.OmitCheckBox.Checked = True
            frm.SearchButton.PerformClick()
            Assert.Empty(listed())
        End Using
    End Sub
End Class
