Imports System.Reflection

''' <summary>署名簿_補正登録（F8、名簿にない署名者の登録）とその決まり、受付後のラベルの印字項目。</summary>
Public Class SignatureExtrasTests
    ''' <summary>
    ''' Every signer registered through the dialog gets this kana name, and Mine matches it exactly.
    ''' Reset's LIKE 'ﾎｾｲ%' removes these signers together with the base voter 'ﾎｾｲ ｷｿ', which Mine
    ''' never returns.
    ''' </summary>
    Private Const Kana As String = "ﾎｾｲ ﾃｽﾄ"

    ''' <summary>ﾎｾｲ… の選挙人と簿冊 991 の行を消し、基準の選挙人 999000（999/999/999/今の最大 + 10）を入れ、その行を返します。</summary>
    Private Shared Function Reset() As Integer
        SignIn()
        ' Signature rows are deleted before the roll rows, because the subquery finds their 個人番号
        ' through roll rows that must still exist.
        Run("DELETE FROM [署名簿情報] WHERE [簿冊番号] = 991 OR [個人番号] IN (SELECT [個人番号] FROM [選挙人台帳] WHERE [カナ氏名] LIKE 'ﾎｾｲ%');")
        Run("DELETE FROM [選挙人台帳] WHERE [カナ氏名] LIKE 'ﾎｾｲ%';")
        ' The line is the highest line on district 999, book 999, page 999 plus 10, or 10 on an
        ' empty page. The base voter then holds the top line, so callers expect the next signer at
        ' this value + 1.
        Dim line = CInt(AppGlobal.DB.GetDataTable("SELECT COALESCE(MAX([行番号]),0)+10 FROM [選挙人台帳] WHERE [投票区コード]='999' AND [簿冊番号]=999 AND [頁番号]=999;").Rows(0)(0))
        ' @p0 binds the line computed above. The label test later reads this voter back by 個人番号
        ' 999000.
        Run("INSERT INTO [選挙人台帳] ([個人番号],[名簿区分],[執行日],[投票区コード],[簿冊番号],[頁番号],[行番号],[性別],[カナ氏名],[漢字氏名],[生年月日]) " &
            "VALUES (999000,'0','2027-04-25','999',999,999,@p0,2,'ﾎｾｲ ｷｿ','補正 基準',19700101);", line)
        Return line
    End Function

    ''' <summary>登録した選挙人：台帳の投票区/簿冊/頁/行/署名簿の簿冊/行/照合</summary>
    Private Shared Function Mine() As String()
        ' The LEFT JOIN keeps roll rows that have no signature row. ORDER BY fixes the order when
        ' two signers exist. Each row becomes text such as "999/999/999/11/991/5/2", and the
        ' result is an empty array when nothing matches.
        Return AppGlobal.DB.GetDataTable("SELECT v.*, s.[簿冊番号] AS b, s.[行番号] AS l, s.[照合] AS c FROM [選挙人台帳] v LEFT JOIN [署名簿情報] s ON s.[個人番号] = v.[個人番号] " &
                                         "WHERE v.[カナ氏名] = @p0 ORDER BY v.[個人番号];", Kana).Rows.Cast(Of DataRow) _
            .Select(Function(r) String.Join("/", r("投票区コード"), r("簿冊番号"), r("頁番号"), r("行番号"), r("b"), r("l"), r("c"))).ToArray
    End Function

    Private Shared Function OpenDialog() As 署名簿_補正登録
        Dim d As New 署名簿_補正登録("", "")
        d.Show()
        Application.DoEvents() ' Shown で初期化します
        Return d
    End Function

    ''' <summary>簿冊 991・行 line・カナ氏名・漢字氏名を入れて「登録」を押し、問いには「はい」で答えます。</summary>
    Private Shared Sub Register(ByVal d As 署名簿_補正登録, ByVal line As Integer, Optional ByVal kanji As String = "補正 試験")
        ' Fills book 991, the given line and both names. Every message box raised by the click is
        ' closed with Yes, and its text is added to Messages.
        d.TxtBook.Text = "991"
        d.TxtLine.Text = CStr(line)
        d.TxtKanaName.Text = Kana
        d.TxtKanji.Text = kanji
        Answering(DialogResult.Yes, Sub() d.BtnUpdate.PerformClick())
    End Sub

    <Fact>
    Public Sub F8RegistersASignerNotOnTheRollAndTheScreenShowsThem()
        ' The base voter's line + 1 is where the new signer must land on the roll.
        Dim line = Reset() + 1
        ' An exception inside the timer tick is stored here and rethrown after the F8 click
        ' returns.
        Dim failure As Exception = Nothing
        Using frm As New 署名簿_検索登録
            Answering(DialogResult.Yes,
                Sub()
                    frm.Show()
                    ' The dialog opens from the F8 click, so this 50 ms timer polls for a visible,
                    ' enabled 補正登録 form and drives it while the click is still running.
                    Dim timer As New Timer With {.Interval = 50}
                    AddHandler timer.Tick,
                        Sub()
                            Dim d = Application.OpenForms.OfType(Of 署名簿_補正登録).FirstOrDefault(Function(f) f.Visible AndAlso f.Enabled)
                            If d Is Nothing Then Return
                            ' Stopped before the dialog is driven, so later ticks during its
                            ' message boxes cannot start a second run.
                            timer.Stop()
                            Try
                                Messages.Clear()
                                Register(d, 5, "")
                                Assert.Contains(Messages, Function(m) m.Contains("漢字氏名を入力"))
                                Assert.Empty(Mine())
                                Register(d, 5)
                            Catch ex As Exception
                                failure = ex
                            End Try
                            ' Closing runs even after a failure, so control returns from the F8
                            ' click.
                            d.Close()
                        End Sub
                    timer.Start()
                    ' Single throws unless exactly one function button has Tag 8.
                    CType(frm.FunctionButtons.Controls.Cast(Of Control).Single(Function(c) CInt(c.Tag) = 8), Button).PerformClick()
                    timer.Dispose()
                End Sub)
            If failure IsNot Nothing Then Throw failure
            Assert.Equal(FormAcceptStateKind.DATA, frm.State)
            Assert.Equal("補正 試験", frm.TxtNameKanji.Text)
        End Using
        Assert.Equal({"999/999/999/" & line & "/991/5/2"}, Mine())
    End Sub

    <Fact>
    Public Sub NewSignerGetsTheNextLineOfTheCountingDistrictsPollsCode()
        Dim line = Reset() + 1
        ' 署名記入日の MMdd は今日にいちばん近いその日です（１～５月・８～１２月なら年をまたぎます）。
        Dim near = Date.Today.AddMonths(If(Date.Today.Month >= 7, 5, -5))
        Using d = OpenDialog()
            d.TxtSignDay.Focus()
            d.TxtSignDay.Text = near.ToString("MMdd")
            d.TxtBook.Focus()
            Register(d, 5)
            ' Result* report where the dialog put the new signer on the roll.
            Assert.Equal({"999", "999", "999", CStr(line)}, {d.ResultTok, d.ResultBook, d.ResultPage, d.ResultLine})
        End Using
        Assert.Equal(near, AppGlobal.DB.GetDataTable("SELECT [署名簿記入日] FROM [署名簿情報] WHERE [簿冊番号] = 991 AND [行番号] = 5;").Rows(0)(0))
        ' 端末の受付場所が開票区 92 を受け付けるなら、投票区コードは末尾の 2 と "99"、行番号はその投票区の次の番号です。
        Dim terminal = AppGlobal.Terminal.ComputerName
        ' Cleanup runs before the inserts, to clear leftovers of an aborted run, and again in
        ' Finally.
        Dim cleanup = Sub() Run("DELETE FROM [汎用マスタ] WHERE [ID] = 'TERMINAL' AND [CodeS] = 'AcceptPlaceCode' AND [設定端末] = @p0; DELETE FROM [受付可能開票区情報] WHERE [受付場所コード] = 'T9';" &
                                " DELETE FROM [開票区情報] WHERE [開票区コード] = '92'; DELETE FROM [行政区情報] WHERE [行政区コード] = '99';", terminal)
        cleanup()
        Run("INSERT INTO [汎用マスタ] ([ID],[CodeS],[DataS],[設定端末]) VALUES ('TERMINAL','AcceptPlaceCode','T9',@p0); INSERT INTO [受付可能開票区情報] VALUES ('T9','92');" &
            " INSERT INTO [開票区情報] VALUES ('92','試験開票区'); INSERT INTO [行政区情報] ([行政区コード],[行政区名]) VALUES ('99','試験区');", terminal)
        Try
            ' This is the next line on 299/999/999, or 1 when that page is empty.
            Dim line299 = CInt(AppGlobal.DB.GetDataTable("SELECT COALESCE(MAX([行番号]),0)+1 FROM [選挙人台帳] WHERE [投票区コード]='299' AND [簿冊番号]=999 AND [頁番号]=999;").Rows(0)(0))
            Using d = OpenDialog()
                Register(d, 6)
                Assert.Equal({"299", CStr(line299)}, {d.ResultTok, d.ResultLine})
            End Using
        Finally
            cleanup()
        End Try
    End Sub

    <Fact>
    Public Sub TakenBookAndLineIsRefusedAndAFailedSaveLeavesNoRowAndNoResult()
        Dim line = Reset() + 1
        Using d = OpenDialog()
            Register(d, 5)
            Messages.Clear()
            Register(d, 5)
            Assert.Contains(Messages, Function(m) m.Contains("すでに使用されています"))
            Register(d, 6) ' 同じ画面で続けて登録できます
        End Using
        Assert.Equal({"999/999/999/" & line & "/991/5/2", "999/999/999/" & line + 1 & "/991/6/2"}, Mine())

        ' 次の個人番号の署名簿の行が既にあれば２行目の INSERT が失敗し、台帳の行も戻して、結果を返しません。
        Dim nextNumber = CLng(AppGlobal.DB.GetDataTable("SELECT MAX([個人番号])+1 FROM [選挙人台帳];").Rows(0)(0))
        ' The blocking row uses 名簿区分 '0' and the first 執行日 in 選挙情報.
        Dim executeDay = AppGlobal.DB.GetDataTable("SELECT TOP 1 [執行日] FROM [選挙情報];").Rows(0)(0)
        Run("INSERT INTO [署名簿情報] ([個人番号],[名簿区分],[執行日],[処理ID],[簿冊番号],[行番号]) VALUES (@p0,'0',@p1,1,991,99);", nextNumber, executeDay)
        Using d = OpenDialog()
            Register(d, 7)
            ' A Nothing ResultLine means the dialog reports no placed signer.
            Assert.Null(d.ResultLine)
        End Using
        ' Still two rows, so the roll row of the failed signer was rolled back.
        Assert.Equal(2, Mine().Length)
    End Sub

    <Fact>
    Public Sub LabelLinesHoldTheItemsTheLabelSettingsSelect()
        Reset()
        ' 1 行目：漢字氏名 + 追記 性別MF表記、2 行目：カナ氏名全角、3 行目：生年月日、4 行目：人数カウンタ（投票の記録がなければ空）、
        ' 6 行目：半角空白、ほかはなし
        Run("DELETE FROM [汎用マスタ] WHERE [ID] = 'LABEL';")
        Run("INSERT INTO [汎用マスタ] ([ID],[CodeS],[CodeI],[DataI]) VALUES ('LABEL','Item',0,2),('LABEL','Append',0,12),('LABEL','Item',1,4)," &
            "('LABEL','Item',2,5),('LABEL','Item',3,26),('LABEL','Item',4,0),('LABEL','Item',5,23),('LABEL','Item',6,0);")
        Try
            Using frm As New 署名簿_検索登録
                frm.Show() ' 初期化でラベルの設定を読みます
                Dim voter = AppGlobal.DB.GetDataTable("SELECT * FROM [選挙人台帳] WHERE [個人番号] = 999000;").Rows(0)
                ' WHERE 1 = 0 yields an empty table with 投票情報's columns, standing for no vote
                ' record.
                Dim voteInfo = AppGlobal.DB.GetDataTable("SELECT * FROM [投票情報] WHERE 1 = 0;")
                Dim lines As String() = Nothing
                Answering(DialogResult.OK,
                    Sub() lines = CType(GetType(FormBasisAcceptBase).GetMethod("getPrintLabelLine", BindingFlags.NonPublic Or BindingFlags.Instance) _
                                        .Invoke(frm, {voter, voteInfo, 1, Nothing, Nothing}), String()))
                ' Birth date 19700101 prints as "S45.1.1", Showa year 45, and sex 2 prints as F.
                ' Every line with nothing to print comes back as a single space.
                Assert.Equal({"補正 基準 F", "ホセイ　キソ", "S45.1.1", " ", " ", " ", " "}, lines)
            End Using
        Finally
            ' Removes all LABEL rows, including ones that existed before the test.
            Run("DELETE FROM [汎用マスタ] WHERE [ID] = 'LABEL';")
        End Try
    End Sub
End Class
