Imports System.Reflection

''' <summary>個人情報修正（情報修正_個人情報修正）：宛名番号での検索、変更、更新。</summary>
Public Class PersonalInfoTests
    Private Const PersonNo As Long = 900601

    Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        ' Find searches the whole control tree; taking (0) throws when no control has that name.
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Open() As 情報修正_個人情報修正
        ' Removes this voter's rows from each table the form reads, so every test starts from the
        ' same single voter.
        For Each table In {"選挙人異動情報", "選挙人台帳付帯情報", "選挙人台帳"}
            Run("DELETE FROM [" & table & "] WHERE [個人番号] = @p0;", PersonNo)
        Next
        Run("INSERT INTO [選挙人台帳] ([個人番号],[名簿区分],[執行日],[投票区コード],[簿冊番号],[頁番号],[行番号],[性別],[カナ氏名],[生年月日]) " &
            "VALUES (@p0,'0','2027-04-25','001',1,2,3,1,'テスト タロウ',19800102);", PersonNo)
        Run("INSERT INTO [選挙人異動情報] ([個人番号],[名簿区分],[執行日],[異動事由種別],[異動事由コード],[異動届出日],[異動日]) " &
            "VALUES (@p0,'0','2027-04-25',1,11,20270101,20270101);", PersonNo)
        SignIn()
        Dim frm As New 情報修正_個人情報修正
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function OpenFound() As 情報修正_個人情報修正
        Dim frm = Open()
        frm.PersonNoTextbox.Text = CStr(PersonNo)
        ' Searching by 個人番号 loads the voter into the form's grids.
        Ctl(Of Button)(frm, "CollationButton").PerformClick()
        Return frm
    End Function

    Private Shared Sub Edit(ByVal grid As DataGridView, ByVal col As Integer, ByVal row As Integer, ByVal value As Object)
        ' Text cells get an editing control; checkbox cells do not, so they take the value through
        ' IDataGridViewEditingCell plus a dirty notice. Either way the value is committed through
        ' the grid's normal path in EndEdit.
        grid.CurrentCell = grid(col, row)
        grid.BeginEdit(True)
        If grid.EditingControl IsNot Nothing Then
            grid.EditingControl.Text = CStr(value)
        Else
            CType(grid.CurrentCell, IDataGridViewEditingCell).EditingCellFormattedValue = value
            grid.NotifyCurrentCellDirty(True)
        End If
        grid.EndEdit()
    End Sub

    <Fact>
    Public Sub FoundVoterGetsItsChangedKanaNameWritten()
        Using frm = OpenFound()
            Dim grid = Ctl(Of DataGridView)(frm, "PersonInfoDGV")
            ' Row 3 of PersonInfoDGV is カナ氏名; column 1 holds the stored value and column 2 the new
            ' one.
            Assert.Equal("テスト タロウ", grid(1, 3).Value)
            Edit(grid, 2, 3, "ヘンコウ タロウ")
            ' An edit made through the grid colours the new-value cell PaleGreen.
            Assert.Equal(Drawing.Color.PaleGreen, grid(2, 3).Style.BackColor)
            Messages.Clear()
            Answering(DialogResult.Yes, Sub() Ctl(Of Button)(frm, "UpdateButton").PerformClick())
            Assert.Contains("【カナ氏名】", Messages(0))
            Assert.Equal("ヘンコウ タロウ", AppGlobal.DB.GetDataTable("SELECT [カナ氏名] FROM [選挙人台帳] WHERE [個人番号]=@p0;", PersonNo).Rows(0)(0))
            ' After the write the grid is reloaded, so column 1 shows the new value.
            Assert.Equal("ヘンコウ タロウ", grid(1, 3).Value)
        End Using
    End Sub

    <Fact>
    Public Sub ChangeRowsAreKeptUpdatedOrInserted()
        Using frm = OpenFound()
            Dim wChange As New DataTable
            For Each column In {"追加・更新・削除設定", "異動修正区分", "異動事由種別", "異動事由コード", "異動届出日", "異動日"}
                wChange.Columns.Add(column)
            Next
            ' The three rows are an exact copy of the stored change, code 11 with a new date, and
            ' a new code 21; the expected settings are 0, 2 and 1 in that order.
            wChange.Rows.Add("", "", "1", "11", "20270101", "20270101")
            wChange.Rows.Add("", "", "1", "11", "20270301", "20270301")
            wChange.Rows.Add("", "", "2", "21", "20270301", "20270301")
            Dim args() As Object = {wChange, PersonNo, "0", New Date(2027, 4, 25)}
            ' A private method, invoked by reflection with the change table, 個人番号, 名簿区分 and 執行日.
            Assert.True(CBool(GetType(情報修正_個人情報修正).GetMethod("checkChangeInsOrUpd", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)))
            Assert.Equal({"0", "2", "1"}, wChange.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        End Using
    End Sub

    <Fact>
    Public Sub OnlyEditedChangeCellsAreListedAndWritten()
        Using frm = OpenFound()
            Dim grid = Ctl(Of DataGridView)(frm, "ChangeInfoDGV")
            Edit(grid, 2, 1, True)                     '転出を設定
            Edit(grid, 4, 1, "20270301")
            ' Assigning Value directly bypasses the edit path, so no colour is set and the change
            ' is neither listed nor written.
            grid(4, 2).Value = "2027/03/02"            '死亡：色の付かない変更
            Messages.Clear()
            ' Answering No shows the list without writing; the second click, answered Yes, writes.
            Answering(DialogResult.No, Sub() Ctl(Of Button)(frm, "UpdateButton").PerformClick())
            Assert.Contains("【転出】 → 設定あり", Messages(0))
            Assert.Contains("【転出 異動日】 → 2027/03/01", Messages(0))
            Assert.DoesNotContain("死亡", Messages(0))

            Answering(DialogResult.Yes, Sub() Ctl(Of Button)(frm, "UpdateButton").PerformClick())
            Dim rows = AppGlobal.DB.GetDataTable("SELECT [異動事由コード],[異動日] FROM [選挙人異動情報] WHERE [個人番号]=@p0 ORDER BY 1;", PersonNo).Rows
            ' Only the original code-11 row and the new code-21 row exist; no 死亡 row was written.
            Assert.Equal({"11:20270101", "21:20270301"}, rows.Cast(Of DataRow).Select(Function(r) r(0) & ":" & r(1)))
        End Using
    End Sub

    <Fact>
    Public Sub SearchWithoutConditionOrHitSaysSo()
        Using frm = Open()
            Messages.Clear()
            ' The first search has an empty box and must ask for a condition.
            Answering(DialogResult.OK, Sub() Ctl(Of Button)(frm, "CollationButton").PerformClick())
            ' Makes sure 900602 has no 台帳 row, so the second search finds nothing.
            Run("DELETE FROM [選挙人台帳] WHERE [個人番号] = @p0;", PersonNo + 1)
            frm.PersonNoTextbox.Text = CStr(PersonNo + 1)
            Answering(DialogResult.OK, Sub() Ctl(Of Button)(frm, "CollationButton").PerformClick())
            Assert.Equal(2, Messages.Count)
            Assert.Contains("検索条件を入力してください", Messages(0))
            Assert.Contains("見つかりません", Messages(1))
        End Using
    End Sub
End Class
