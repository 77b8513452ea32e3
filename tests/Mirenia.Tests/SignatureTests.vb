Imports System.Reflection

''' <summary>署名簿_検索登録：選挙人の検索、署名簿の行の登録・削除と、登録の決まり。</summary>
Public Class SignatureTests
    ''' <summary>個人番号 900001～900003 の選挙人（投票区 001、簿冊 90、頁 1、行 1～3）を作り直します。</summary>
    Private Shared Sub Reset()
        SignIn()
        ' Signature rows go before their roll rows.
        Run("DELETE FROM [署名簿情報] WHERE [個人番号] BETWEEN 900001 AND 900003;")
        Run("DELETE FROM [選挙人台帳] WHERE [個人番号] BETWEEN 900001 AND 900003;")
        For i As Integer = 1 To 3
            ' Voter i sits on line i, and names end in i, so each search result can be told apart.
            Run("INSERT INTO [選挙人台帳] ([個人番号],[名簿区分],[執行日],[投票区コード],[簿冊番号],[頁番号],[行番号],[性別],[カナ氏名],[漢字氏名],[生年月日]) " &
                "VALUES (@p0,'0','2027-04-25','001',90,1,@p1,1,@p2,@p3,19800101);", 900000 + i, i, "ｼｮﾒｲ ﾃｽﾄ" & i, "署名 試験" & i)
        Next
    End Sub

    ''' <summary>署名簿の行を入れます（頁番号は画面と同じく空 = Integer.MinValue）。</summary>
    Private Shared Sub AddSign(ByVal person As Long, ByVal id As Integer, ByVal book As Integer, ByVal line As Integer, ByVal compare As Integer)
        Run("INSERT INTO [署名簿情報] ([個人番号],[名簿区分],[執行日],[処理ID],[簿冊番号],[頁番号],[行番号],[照合]) VALUES (@p0,'0','2027-04-25',@p1,@p2,@p3,@p4,@p5);",
            person, id, book, Integer.MinValue, line, compare)
    End Sub

    Private Shared Function Signs(ByVal person As Long) As DataTable
        ' Ordering by 処理ID keeps Lines and row indexes stable.
        Return AppGlobal.DB.GetDataTable("SELECT * FROM [署名簿情報] WHERE [個人番号] = @p0 ORDER BY [処理ID];", person)
    End Function

    ''' <summary>画面を開き、投票区・簿冊・頁・行で検索します。</summary>
    Private Shared Function Open(ByVal line As Integer) As 署名簿_検索登録
        Dim frm As New 署名簿_検索登録
        ' Every message box raised during opening and searching is closed with OK. The DATA state
        ' check confirms that the voter was found, and the caller must dispose the form.
        Answering(DialogResult.OK,
            Sub()
                frm.Show()
                frm.TxtPollsCode.Text = "001"
                frm.TxtBookNum.Text = "90"
                frm.TxtPageNum.Text = "1"
                frm.TxtLineNum.Text = CStr(line)
                frm.BtnSearch.PerformClick()
            End Sub)
        Assert.Equal(FormAcceptStateKind.DATA, frm.State)
        Return frm
    End Function

    <Fact>
    Public Sub FoundVoterGetsASignatureRowRegistered()
        Reset()
        Using frm = Open(1)
            Assert.Equal("署名 試験1", frm.TxtNameKanji.Text)
            ' With no signature rows, row 0 is the blank entry row.
            Dim entry = frm.DGVSign.Rows(0)
            entry.Cells("colBook").Value = "5"
            entry.Cells("colLine").Value = "7"
            entry.Cells("colSignDay").Value = "2027/04/20"
            Answering(DialogResult.OK, Sub() frm.BtnAccept.PerformClick())
            Dim saved = Signs(900001)
            Assert.Equal(1, saved.Rows.Count)
            ' 照合 was never set, yet it is saved as 0.
            Assert.Equal({5, 7, 0}, {saved.Rows(0)("簿冊番号"), saved.Rows(0)("行番号"), saved.Rows(0)("照合")}.Select(Function(v) CInt(v)))
            Assert.Equal(#4/20/2027#, CDate(saved.Rows(0)("署名簿記入日")))
        End Using
    End Sub

    <Fact>
    Public Sub RegisteringRefusesMissingNumbersASecondValidRowAndATakenLine()
        Reset()
        AddSign(900002, 1, 5, 9, 0)
        AddSign(900003, 1, 6, 1, 1)
        Using frm = Open(2)
            Dim entry = frm.DGVSign.Rows(1)
            For Each c In {({Nothing, "8", "0"}, "簿冊が未入力"), ({"5", Nothing, "0"}, "行番号が未入力"),
                           ({"5", "10", "0"}, "有効な署名を複数登録することはできません"), ({"6", "1", "1"}, "すでに登録されています")}
                frm.DGVSign.EndEdit() ' a refusal leaves a cell in edit; its box would overwrite the values set here
                entry.Cells("colBook").Value = c.Item1(0)
                entry.Cells("colLine").Value = c.Item1(1)
                entry.Cells("colCompare").Value = c.Item1(2)
                Messages.Clear()
                Answering(DialogResult.OK, Sub() frm.BtnAccept.PerformClick())
                Assert.Contains(Messages, Function(m) m.Contains(c.Item2))
                ' Every refusal leaves 900002 with only its original row.
                Assert.Equal(1, Signs(900002).Rows.Count)
            Next
        End Using
    End Sub

    ''' <summary>処理ID:行番号 の並び</summary>
    Private Shared Function Lines(ByVal person As Long) As String()
        Return Signs(person).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("処理ID")) & ":" & CStr(r("行番号"))).ToArray
    End Function

    <Fact>
    Public Sub RegisteredRowsAreUpdatedWhileTheEntryRowIsLeftBlank()
        Reset()
        AddSign(900002, 1, 5, 9, 0)
        Using frm = Open(2)
            frm.DGVSign.Rows(0).Cells("colLine").Value = "11"
            Messages.Clear()
            Answering(DialogResult.Yes, Sub() frm.BtnAccept.PerformClick())
            Assert.Contains(Messages, Function(m) m.Contains("登録済みの署名情報の更新"))
            Assert.Equal({"1:11"}, Lines(900002))
        End Using
        ' 個人番号が Integer に収まらない選挙人も、登録で前の行を置き換えます（重複しません）。
        Run("DELETE FROM [署名簿情報] WHERE [個人番号] = 3000000001; DELETE FROM [選挙人台帳] WHERE [個人番号] = 3000000001;")
        ' 3000000001 is above Integer.MaxValue, 2147483647.
        Run("INSERT INTO [選挙人台帳] ([個人番号],[名簿区分],[執行日],[投票区コード],[簿冊番号],[頁番号],[行番号],[性別],[カナ氏名],[漢字氏名],[生年月日]) " &
            "VALUES (3000000001,'0','2027-04-25','001',90,1,4,1,'ｼｮﾒｲ ﾃｽﾄ4','署名 試験4',19800101);")
        AddSign(3000000001, 1, 5, 21, 0)
        Using frm = Open(4)
            Dim entry = frm.DGVSign.Rows(1)
            entry.Cells("colBook").Value = "5"
            entry.Cells("colLine").Value = "22"
            entry.Cells("colCompare").Value = "1"
            Answering(DialogResult.OK, Sub() frm.BtnAccept.PerformClick())
            ' The old row stays as 処理ID 1 and the new one gets 処理ID 2, with no duplicate.
            Assert.Equal({"1:21", "2:22"}, Lines(3000000001))
        End Using
    End Sub

    <Fact>
    Public Sub ARepeatedSearchOfAVoterWithNoRowsKeepsTheEntryRow()
        Reset()
        Using frm = Open(2)
            ' 再検索の印（F8 の登録の後と同じ）が立ったまま、署名簿の行のない選挙人を検索します。
            GetType(署名簿_Basis).GetField("IsSearchAgain", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, True)
            frm.TxtLineNum.Text = "1"
            Answering(DialogResult.OK, Sub() frm.BtnSearch.PerformClick())
            Assert.Equal("署名 試験1", frm.TxtNameKanji.Text)
            ' Only the blank entry row is left.
            Assert.Equal(1, frm.DGVSign.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DeletingARowRenumbersTheRest()
        Reset()
        For i As Integer = 1 To 3
            ' Adds 処理ID 1 to 3 on book 7, with line equal to 処理ID and 照合 1.
            AddSign(900003, i, 7, i, 1)
        Next
        Using frm = Open(3)
            frm.DGVSign.CurrentCell = frm.DGVSign(1, 1)
            ' Column -1 is the row header, row 1 is the second row, and a click count of 2 makes
            ' it a double click.
            Dim doubleClick = New DataGridViewCellMouseEventArgs(-1, 1, 5, 5, New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
            ' The protected handler is invoked through reflection, and its confirmation is
            ' answered Yes.
            Answering(DialogResult.Yes, Sub() GetType(DataGridView).GetMethod("OnRowHeaderMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.DGVSign, {doubleClick}))
            Dim saved = Signs(900003)
            Assert.Equal({"1:1", "2:3"}, saved.Rows.Cast(Of DataRow).Select(Function(r) r("処理ID") & ":" & r("行番号")))
            Assert.Equal({"1", "2"}, {frm.DGVSign.Rows(0).Cells("colNum").Value, frm.DGVSign.Rows(1).Cells("colNum").Value}.Select(Function(v) CStr(v)))
        End Using
    End Sub
End Class
