' Copies one execution day's 投票情報 rows from the application database (AppGlobal.DB) into the table
' of the same name on the connection held in mdbDatabase, using the class-level adapter, dataset,
' table and row fields. The source connection is checked first, then the day's rows are read, and
' the target table is loaded into mdbDataSet through mdbAdapter with a command builder attached.
' One new row is built per source row, the Added rows are written with a single Update, and the
' cached table is cleared. Optional columns go through sentinel checks so that empty source values
' become DBNull. The function returns True on success and False on any failure, with an error box
' for each failure except a missing source connection.
Option Compare Text

Partial Public Class 上流連携_当日用分割処理

    ''' <summary>
    ''' 投票情報の書き出し
    ''' </summary>
    ''' <param name="wExeDate">実行日時</param>
    ''' <param name="wExeID">実行ID</param>
    ''' <returns>True:成功、False:失敗</returns>
    Private Function exportVoteInfo(ByVal wExeDate As Date, ByVal wExeID As String) As Boolean
        Dim iRowIdx As Integer  'ループカウンタ
        Dim wSQL As String      'ＳＱＬ文字列
        ' Starts as Nothing so that the Catch of the first Try can test whether GetDataTable ever
        ' returned a table before disposing it.
        Dim wTable As DataTable = Nothing   'データテーブル
        ' Receives the count of rows that mdbAdapter.Update reports as written.
        Dim iRst As Integer     'データセットの件数
        ' Attached to mdbAdapter, it generates the INSERT command from the adapter's SelectCommand
        ' when Update runs; without it the adapter has no InsertCommand and Update fails on the
        ' Added rows.
        Dim mdbCmdBuild As System.Data.OleDb.OleDbCommandBuilder   'コマンド作成用オブジェクト
        Dim mdbCmd As System.Data.OleDb.OleDbCommand       'コマンドオブジェクト

        'データベース接続のチェック
        If (AppGlobal.DB Is Nothing) = True Then
            ' A missing or uncreated source connection returns False without an error box, unlike
            ' the two Try blocks below.
            Return False
        End If
        If AppGlobal.DB.IsCreated = False Then
            Return False
        End If

        '投票情報を取りだす
        wTable = Nothing
        wSQL = "SELECT * FROM [投票情報]"
        ' The range is half-open, from wExeDate up to but not including wExeDate plus one day. If
        ' wExeDate is midnight, that is the whole calendar day. If it is 09:00, the range runs
        ' from 09:00 to 09:00 on the next day, so the time part of the argument matters.
        wSQL = wSQL + " WHERE  [執行日] >= " + Me.GetSqlDateTimeValue(wExeDate)
        wSQL = wSQL + " AND    [執行日] <  " + Me.GetSqlDateTimeValue(wExeDate.AddDays(1))
        wSQL = wSQL + "  ;"
        Try
            ' Rows come from AppGlobal.DB, the source side; everything written later goes through
            ' mdbAdapter on a different connection.
            wTable = AppGlobal.DB.GetDataTable(wSQL)
        Catch exc As Exception
            ' wSQL is passed so that the error box can show the statement that failed.
            Me.ShowErrorBox(AppGlobal.User, "投票情報テーブルの情報取得中にエラーが発生しました。", exc, wSQL)
            ' The exception comes from GetDataTable, so wTable is normally still Nothing here; the
            ' check covers the case where it is not.
            If (wTable Is Nothing) = False Then wTable.Dispose()
            wTable = Nothing
            Return False
        End Try

        ' Everything that touches the target connection is in this block, and any failure here is
        ' routed to releaseExport.
        Try
            'テーブルに書き込むコマンド＆クエリー
            mdbCmdBuild = New System.Data.OleDb.OleDbCommandBuilder(mdbAdapter)
            ' The statement has no WHERE, so Fill loads every existing row of the target 投票情報 into
            ' memory. The builder also derives the column list of its generated INSERT from this
            ' statement.
            wSQL = "SELECT * FROM 投票情報;"
            ' The command runs on mdbDatabase.mConnection, the target of the export, not on
            ' AppGlobal.DB.
            mdbCmd = New System.Data.OleDb.OleDbCommand(wSQL, mdbDatabase.mConnection)
            ' The builder was attached before SelectCommand was set. This order works because the
            ' builder reads SelectCommand only when it has to produce commands, at Update time.
            mdbAdapter.SelectCommand = mdbCmd

            '投票情報テーブルを開く
            mdbAdapter.Fill(mdbDataSet, "投票情報")
            ' mdbDataTable points at the dataset table that Fill just loaded, so NewRow gives rows
            ' with the target's schema. Rows from an earlier call are gone because of the Clear at
            ' the end of the success path and in releaseExport.
            mdbDataTable = mdbDataSet.Tables("投票情報")

            ' With zero source rows the loop is skipped, Update has nothing to send, and the
            ' function still returns True.
            For iRowIdx = 0 To wTable.Rows.Count - 1
                ' NewRow creates a detached row that takes the Added state only when Rows.Add is
                ' called at the end of this iteration; only Added rows produce INSERTs in Update.
                mdbDataRow = mdbDataTable.NewRow

                '個人番号=UpStreamNameListTable!個人番号
                mdbDataRow.Item("個人番号") = Me.GetLong(wTable.Rows(iRowIdx).Item("個人番号"))

                '名簿区分=UpStreamNameListTable!名簿区分
                mdbDataRow.Item("名簿区分") = Me.GetString(wTable.Rows(iRowIdx).Item("名簿区分"))

                '執行日=UpStreamNameListTable!執行日
                mdbDataRow.Item("執行日") = Me.GetDate(wTable.Rows(iRowIdx).Item("執行日"))

                '選挙ID=UpStreamNameListTable!選挙ID
                mdbDataRow.Item("選挙ID") = Me.GetInteger(wTable.Rows(iRowIdx).Item("選挙ID"))

                '処理ID=UpStreamNameListTable!処理ID
                mdbDataRow.Item("処理ID") = Me.GetInteger(wTable.Rows(iRowIdx).Item("処理ID"))

                '取消日時=UpStreamNameListTable!取消日時
                If Me.GetDate(wTable.Rows(iRowIdx).Item("取消日時")) <> Date.MinValue Then
                    ' The seven columns above are copied as whatever GetLong, GetString, GetDate
                    ' or GetInteger return, with no null check. 執行日 cannot be empty there, because
                    ' the WHERE clause only matched rows with a date in range. From here on, each
                    ' optional date column is read through GetDate, and Date.MinValue is treated
                    ' as "no value". The getter is called twice per column, once for the test and
                    ' once for the value.
                    mdbDataRow.Item("取消日時") = Me.GetDate(wTable.Rows(iRowIdx).Item("取消日時"))
                Else
                    ' DBNull is written instead of Date.MinValue, so the target stores an empty
                    ' date rather than the minimum date.
                    mdbDataRow.Item("取消日時") = System.DBNull.Value
                End If

                '受付区分=UpStreamNameListTable!受付区分
                mdbDataRow.Item("受付区分") = Me.GetString(wTable.Rows(iRowIdx).Item("受付区分"))

                '投票状態=UpStreamNameListTable!投票状態
                mdbDataRow.Item("投票状態") = Me.GetString(wTable.Rows(iRowIdx).Item("投票状態"))

                '投票事由=UpStreamNameListTable!投票事由
                If Me.GetString(wTable.Rows(iRowIdx).Item("投票事由"), "NULL") <> "NULL" Then
                    ' String columns pass "NULL" as the second argument of GetString and treat a
                    ' result equal to it as "no value". Because the file uses Option Compare Text,
                    ' this comparison ignores case. A source text of "null" or "Null" therefore
                    ' also becomes DBNull, not just a missing value.
                    mdbDataRow.Item("投票事由") = Me.GetString(wTable.Rows(iRowIdx).Item("投票事由"))
                Else
                    ' Same DBNull mapping as for dates, so an empty source text column stays empty
                    ' in the target.
                    mdbDataRow.Item("投票事由") = System.DBNull.Value
                End If

                '名簿対照処理日時=UpStreamNameListTable!名簿対照処理日時
                If Me.GetDate(wTable.Rows(iRowIdx).Item("名簿対照処理日時")) <> Date.MinValue Then
                    mdbDataRow.Item("名簿対照処理日時") = Me.GetDate(wTable.Rows(iRowIdx).Item("名簿対照処理日時"))
                Else
                    mdbDataRow.Item("名簿対照処理日時") = System.DBNull.Value
                End If

                '名簿対照処理端末=UpStreamNameListTable!名簿対照処理端末
                If Me.GetString(wTable.Rows(iRowIdx).Item("名簿対照処理端末"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("名簿対照処理端末") = Me.GetString(wTable.Rows(iRowIdx).Item("名簿対照処理端末"))
                Else
                    mdbDataRow.Item("名簿対照処理端末") = System.DBNull.Value
                End If

                '投票日=UpStreamNameListTable!投票日
                If Me.GetDate(wTable.Rows(iRowIdx).Item("投票日")) <> Date.MinValue Then
                    mdbDataRow.Item("投票日") = Me.GetDate(wTable.Rows(iRowIdx).Item("投票日"))
                Else
                    mdbDataRow.Item("投票日") = System.DBNull.Value
                End If

                '投票方法=UpStreamNameListTable!投票方法
                If Me.GetString(wTable.Rows(iRowIdx).Item("投票方法"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("投票方法") = Me.GetString(wTable.Rows(iRowIdx).Item("投票方法"))
                Else
                    mdbDataRow.Item("投票方法") = System.DBNull.Value
                End If

                '投票結果=UpStreamNameListTable!投票結果
                If Me.GetString(wTable.Rows(iRowIdx).Item("投票結果"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("投票結果") = Me.GetString(wTable.Rows(iRowIdx).Item("投票結果"))
                Else
                    mdbDataRow.Item("投票結果") = System.DBNull.Value
                End If

                '投票場所=UpStreamNameListTable!投票場所
                If Me.GetString(wTable.Rows(iRowIdx).Item("投票場所"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("投票場所") = Me.GetString(wTable.Rows(iRowIdx).Item("投票場所"))
                Else
                    mdbDataRow.Item("投票場所") = System.DBNull.Value
                End If

                '投票処理日時=UpStreamNameListTable!投票処理日時
                If Me.GetDate(wTable.Rows(iRowIdx).Item("投票処理日時")) <> Date.MinValue Then
                    mdbDataRow.Item("投票処理日時") = Me.GetDate(wTable.Rows(iRowIdx).Item("投票処理日時"))
                Else
                    mdbDataRow.Item("投票処理日時") = System.DBNull.Value
                End If

                '投票処理端末=UpStreamNameListTable!投票処理端末
                If Me.GetString(wTable.Rows(iRowIdx).Item("投票処理端末"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("投票処理端末") = Me.GetString(wTable.Rows(iRowIdx).Item("投票処理端末"))
                Else
                    mdbDataRow.Item("投票処理端末") = System.DBNull.Value
                End If

                '不在請求日=UpStreamNameListTable!不在請求日
                If Me.GetDate(wTable.Rows(iRowIdx).Item("不在請求日")) <> Date.MinValue Then
                    mdbDataRow.Item("不在請求日") = Me.GetDate(wTable.Rows(iRowIdx).Item("不在請求日"))
                Else
                    mdbDataRow.Item("不在請求日") = System.DBNull.Value
                End If

                '不在請求方法=UpStreamNameListTable!不在請求方法
                If Me.GetString(wTable.Rows(iRowIdx).Item("不在請求方法"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("不在請求方法") = Me.GetString(wTable.Rows(iRowIdx).Item("不在請求方法"))
                Else
                    mdbDataRow.Item("不在請求方法") = System.DBNull.Value
                End If

                '不在請求者区分=UpStreamNameListTable!不在請求者区分
                If Me.GetString(wTable.Rows(iRowIdx).Item("不在請求者区分"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("不在請求者区分") = Me.GetString(wTable.Rows(iRowIdx).Item("不在請求者区分"))
                Else
                    mdbDataRow.Item("不在請求者区分") = System.DBNull.Value
                End If

                '不在交付日=UpStreamNameListTable!不在交付日
                If Me.GetDate(wTable.Rows(iRowIdx).Item("不在交付日")) <> Date.MinValue Then
                    mdbDataRow.Item("不在交付日") = Me.GetDate(wTable.Rows(iRowIdx).Item("不在交付日"))
                Else
                    mdbDataRow.Item("不在交付日") = System.DBNull.Value
                End If

                '不在交付方法=UpStreamNameListTable!不在交付方法
                If Me.GetString(wTable.Rows(iRowIdx).Item("不在交付方法"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("不在交付方法") = Me.GetString(wTable.Rows(iRowIdx).Item("不在交付方法"))
                Else
                    mdbDataRow.Item("不在交付方法") = System.DBNull.Value
                End If

                '不在交付場所=UpStreamNameListTable!不在交付場所
                If Me.GetString(wTable.Rows(iRowIdx).Item("不在交付場所"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("不在交付場所") = Me.GetString(wTable.Rows(iRowIdx).Item("不在交付場所"))
                Else
                    mdbDataRow.Item("不在交付場所") = System.DBNull.Value
                End If

                '不在交付処理日時=UpStreamNameListTable!不在交付処理日時
                If Me.GetDate(wTable.Rows(iRowIdx).Item("不在交付処理日時")) <> Date.MinValue Then
                    mdbDataRow.Item("不在交付処理日時") = Me.GetDate(wTable.Rows(iRowIdx).Item("不在交付処理日時"))
                Else
                    mdbDataRow.Item("不在交付処理日時") = System.DBNull.Value
                End If

                '不在交付処理端末=UpStreamNameListTable!不在交付処理端末
                If Me.GetString(wTable.Rows(iRowIdx).Item("不在交付処理端末"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("不在交付処理端末") = Me.GetString(wTable.Rows(iRowIdx).Item("不在交付処理端末"))
                Else
                    mdbDataRow.Item("不在交付処理端末") = System.DBNull.Value
                End If

                '不在受理日=UpStreamNameListTable!不在受理日
                If Me.GetDate(wTable.Rows(iRowIdx).Item("不在受理日")) <> Date.MinValue Then
                    mdbDataRow.Item("不在受理日") = Me.GetDate(wTable.Rows(iRowIdx).Item("不在受理日"))
                Else
                    mdbDataRow.Item("不在受理日") = System.DBNull.Value
                End If

                '不在受理方法=UpStreamNameListTable!不在受理方法
                If Me.GetString(wTable.Rows(iRowIdx).Item("不在受理方法"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("不在受理方法") = Me.GetString(wTable.Rows(iRowIdx).Item("不在受理方法"))
                Else
                    mdbDataRow.Item("不在受理方法") = System.DBNull.Value
                End If

                '不在受理結果=UpStreamNameListTable!不在受理結果
                If Me.GetString(wTable.Rows(iRowIdx).Item("不在受理結果"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("不在受理結果") = Me.GetString(wTable.Rows(iRowIdx).Item("不在受理結果"))
                Else
                    mdbDataRow.Item("不在受理結果") = System.DBNull.Value
                End If

                '不在受理場所=UpStreamNameListTable!不在受理場所
                If Me.GetString(wTable.Rows(iRowIdx).Item("不在受理場所"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("不在受理場所") = Me.GetString(wTable.Rows(iRowIdx).Item("不在受理場所"))
                Else
                    mdbDataRow.Item("不在受理場所") = System.DBNull.Value
                End If

                '不在受理処理日時=UpStreamNameListTable!不在受理処理日時
                If Me.GetDate(wTable.Rows(iRowIdx).Item("不在受理処理日時")) <> Date.MinValue Then
                    mdbDataRow.Item("不在受理処理日時") = Me.GetDate(wTable.Rows(iRowIdx).Item("不在受理処理日時"))
                Else
                    mdbDataRow.Item("不在受理処理日時") = System.DBNull.Value
                End If

                '不在受理処理端末=UpStreamNameListTable!不在受理処理端末
                If Me.GetString(wTable.Rows(iRowIdx).Item("不在受理処理端末"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("不在受理処理端末") = Me.GetString(wTable.Rows(iRowIdx).Item("不在受理処理端末"))
                Else
                    mdbDataRow.Item("不在受理処理端末") = System.DBNull.Value
                End If

                '不在証明書発行=UpStreamNameListTable!不在証明書発行
                If Me.GetInteger(wTable.Rows(iRowIdx).Item("不在証明書発行")) <> Integer.MinValue Then
                    ' Integer columns use Integer.MinValue as the "no value" result of GetInteger.
                    ' A stored value that really equals Integer.MinValue would also be written as
                    ' DBNull.
                    mdbDataRow.Item("不在証明書発行") = Me.GetInteger(wTable.Rows(iRowIdx).Item("不在証明書発行"))
                Else
                    ' The certificate-issue column is nullable in this mapping, unlike 選挙ID and
                    ' 処理ID, which are always written.
                    mdbDataRow.Item("不在証明書発行") = System.DBNull.Value
                End If

                '投票立会人１=UpStreamNameListTable!投票立会人１
                If Me.GetString(wTable.Rows(iRowIdx).Item("投票立会人１"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("投票立会人１") = Me.GetString(wTable.Rows(iRowIdx).Item("投票立会人１"))
                Else
                    mdbDataRow.Item("投票立会人１") = System.DBNull.Value
                End If

                '投票立会人２=UpStreamNameListTable!投票立会人２
                If Me.GetString(wTable.Rows(iRowIdx).Item("投票立会人２"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("投票立会人２") = Me.GetString(wTable.Rows(iRowIdx).Item("投票立会人２"))
                Else
                    mdbDataRow.Item("投票立会人２") = System.DBNull.Value
                End If

                '代理事由=UpStreamNameListTable!代理事由
                If Me.GetString(wTable.Rows(iRowIdx).Item("代理事由"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("代理事由") = Me.GetString(wTable.Rows(iRowIdx).Item("代理事由"))
                Else
                    mdbDataRow.Item("代理事由") = System.DBNull.Value
                End If

                '代理補助者氏名１=UpStreamNameListTable!代理補助者氏名１
                If Me.GetString(wTable.Rows(iRowIdx).Item("代理補助者氏名１"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("代理補助者氏名１") = Me.GetString(wTable.Rows(iRowIdx).Item("代理補助者氏名１"))
                Else
                    mdbDataRow.Item("代理補助者氏名１") = System.DBNull.Value
                End If

                '代理補助者氏名２=UpStreamNameListTable!代理補助者氏名２
                If Me.GetString(wTable.Rows(iRowIdx).Item("代理補助者氏名２"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("代理補助者氏名２") = Me.GetString(wTable.Rows(iRowIdx).Item("代理補助者氏名２"))
                Else
                    mdbDataRow.Item("代理補助者氏名２") = System.DBNull.Value
                End If

                '返票事由=UpStreamNameListTable!返票事由
                If Me.GetString(wTable.Rows(iRowIdx).Item("返票事由"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("返票事由") = Me.GetString(wTable.Rows(iRowIdx).Item("返票事由"))
                Else
                    mdbDataRow.Item("返票事由") = System.DBNull.Value
                End If

                '返票受付日=UpStreamNameListTable!返票受付日
                If Me.GetDate(wTable.Rows(iRowIdx).Item("返票受付日")) <> Date.MinValue Then
                    mdbDataRow.Item("返票受付日") = Me.GetDate(wTable.Rows(iRowIdx).Item("返票受付日"))
                Else
                    mdbDataRow.Item("返票受付日") = System.DBNull.Value
                End If

                '返票受付場所=UpStreamNameListTable!返票受付場所
                If Me.GetString(wTable.Rows(iRowIdx).Item("返票受付場所"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("返票受付場所") = Me.GetString(wTable.Rows(iRowIdx).Item("返票受付場所"))
                Else
                    mdbDataRow.Item("返票受付場所") = System.DBNull.Value
                End If

                '返票受付処理日時=UpStreamNameListTable!返票受付処理日時
                If Me.GetDate(wTable.Rows(iRowIdx).Item("返票受付処理日時")) <> Date.MinValue Then
                    mdbDataRow.Item("返票受付処理日時") = Me.GetDate(wTable.Rows(iRowIdx).Item("返票受付処理日時"))
                Else
                    mdbDataRow.Item("返票受付処理日時") = System.DBNull.Value
                End If

                '返票受付処理端末=UpStreamNameListTable!返票受付処理端末
                If Me.GetString(wTable.Rows(iRowIdx).Item("返票受付処理端末"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("返票受付処理端末") = Me.GetString(wTable.Rows(iRowIdx).Item("返票受付処理端末"))
                Else
                    mdbDataRow.Item("返票受付処理端末") = System.DBNull.Value
                End If

                '拒否理由=UpStreamNameListTable!拒否理由
                If Me.GetString(wTable.Rows(iRowIdx).Item("拒否理由"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("拒否理由") = Me.GetString(wTable.Rows(iRowIdx).Item("拒否理由"))
                Else
                    mdbDataRow.Item("拒否理由") = System.DBNull.Value
                End If

                '不在施設番号=UpStreamNameListTable!不在施設番号
                If Me.GetString(wTable.Rows(iRowIdx).Item("不在施設番号"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("不在施設番号") = Me.GetString(wTable.Rows(iRowIdx).Item("不在施設番号"))
                Else
                    mdbDataRow.Item("不在施設番号") = System.DBNull.Value
                End If

                '不在交付一括処理ID=UpStreamNameListTable!不在交付一括処理ID
                If Me.GetInteger(wTable.Rows(iRowIdx).Item("不在交付一括処理ID")) <> Integer.MinValue Then
                    ' The three batch-processing ID columns follow the same Integer.MinValue rule.
                    ' A source row that was never processed in a batch lands in the target with
                    ' DBNull, not zero.
                    mdbDataRow.Item("不在交付一括処理ID") = Me.GetInteger(wTable.Rows(iRowIdx).Item("不在交付一括処理ID"))
                Else
                    mdbDataRow.Item("不在交付一括処理ID") = System.DBNull.Value
                End If

                '不在受理一括処理ID=UpStreamNameListTable!不在受理一括処理ID
                If Me.GetInteger(wTable.Rows(iRowIdx).Item("不在受理一括処理ID")) <> Integer.MinValue Then
                    mdbDataRow.Item("不在受理一括処理ID") = Me.GetInteger(wTable.Rows(iRowIdx).Item("不在受理一括処理ID"))
                Else
                    mdbDataRow.Item("不在受理一括処理ID") = System.DBNull.Value
                End If

                '不在返票一括処理ID=UpStreamNameListTable!不在返票一括処理ID
                If Me.GetInteger(wTable.Rows(iRowIdx).Item("不在返票一括処理ID")) <> Integer.MinValue Then
                    mdbDataRow.Item("不在返票一括処理ID") = Me.GetInteger(wTable.Rows(iRowIdx).Item("不在返票一括処理ID"))
                Else
                    mdbDataRow.Item("不在返票一括処理ID") = System.DBNull.Value
                End If

                'カウンタ=UpStreamNameListTable!カウンタ
                If Me.GetInteger(wTable.Rows(iRowIdx).Item("カウンタ")) <> Integer.MinValue Then
                    ' カウンタ is copied from the source value, not computed or incremented here, so
                    ' the target carries the source's count unchanged.
                    mdbDataRow.Item("カウンタ") = Me.GetInteger(wTable.Rows(iRowIdx).Item("カウンタ"))
                Else
                    mdbDataRow.Item("カウンタ") = System.DBNull.Value
                End If

                '滞在地転送先郵便番号=UpStreamNameListTable!滞在地転送先郵便番号
                If Me.GetString(wTable.Rows(iRowIdx).Item("滞在地転送先郵便番号"), "NULL") <> "NULL" Then
                    ' The forwarding postal code and the two address lines are kept as text
                    ' through GetString, with the same case-insensitive "NULL" test as the other
                    ' text columns.
                    mdbDataRow.Item("滞在地転送先郵便番号") = Me.GetString(wTable.Rows(iRowIdx).Item("滞在地転送先郵便番号"))
                Else
                    mdbDataRow.Item("滞在地転送先郵便番号") = System.DBNull.Value
                End If

                '滞在地転送先住所１=UpStreamNameListTable!滞在地転送先住所１
                If Me.GetString(wTable.Rows(iRowIdx).Item("滞在地転送先住所１"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("滞在地転送先住所１") = Me.GetString(wTable.Rows(iRowIdx).Item("滞在地転送先住所１"))
                Else
                    mdbDataRow.Item("滞在地転送先住所１") = System.DBNull.Value
                End If

                '滞在地転送先住所２=UpStreamNameListTable!滞在地転送先住所２
                If Me.GetString(wTable.Rows(iRowIdx).Item("滞在地転送先住所２"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("滞在地転送先住所２") = Me.GetString(wTable.Rows(iRowIdx).Item("滞在地転送先住所２"))
                Else
                    mdbDataRow.Item("滞在地転送先住所２") = System.DBNull.Value
                End If

                ' UpdateTime is copied from the source row, not set to the time of this export, so
                ' the target keeps the source's last-change time.
                If Me.GetDate(wTable.Rows(iRowIdx).Item("UpdateTime")) <> Date.MinValue Then
                    ' Same double GetDate call as the other optional dates; the value is only
                    ' assigned when it differs from Date.MinValue.
                    mdbDataRow.Item("UpdateTime") = Me.GetDate(wTable.Rows(iRowIdx).Item("UpdateTime"))
                Else
                    ' A missing source UpdateTime stays DBNull in the target rather than being
                    ' filled in.
                    mdbDataRow.Item("UpdateTime") = System.DBNull.Value
                End If

                ' UpdateUser is likewise the source's value, not AppGlobal.User or the current
                ' operator.
                If Me.GetString(wTable.Rows(iRowIdx).Item("UpdateUser"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("UpdateUser") = Me.GetString(wTable.Rows(iRowIdx).Item("UpdateUser"))
                Else
                    ' An empty source UpdateUser, or one that reads "null" in any case, becomes
                    ' DBNull.
                    mdbDataRow.Item("UpdateUser") = System.DBNull.Value
                End If

                '行を追加
                mdbDataTable.Rows.Add(mdbDataRow)
            Next iRowIdx

            '上流連携テーブルを更新
            iRst = mdbAdapter.Update(mdbDataSet, "投票情報")

            '片付け
            mdbCmd.Dispose()
            ' Control reaches here only if Update succeeded, which sent one INSERT for each Added
            ' row. The rows that Fill loaded from the target are Unchanged, so they send nothing.
            ' The command objects are disposed here only on success; on failure the Catch hands
            ' them to releaseExport instead.
            mdbCmdBuild.Dispose()
            ' Clearing the cached table keeps the next Fill into 投票情報 from adding to rows left
            ' from this run. On a failure the Catch below does the same through releaseExport.
            mdbDataSet.Tables("投票情報").Clear()

        Catch exc As Exception
            ' Unlike the read failure above, no SQL text is shown, because the failing step could
            ' be Fill, a column assignment or Update.
            Me.ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", exc)
            ' mdbCmd and mdbCmdBuild may still be Nothing if the failure came before they were
            ' assigned, for example in the builder constructor. No transaction is used here, so
            ' rows that Update had already inserted before the failure remain in the target.
            releaseExport(mdbCmd, mdbCmdBuild, "投票情報")
            ' False from either Try block tells the caller that the day's 投票情報 was not fully
            ' written.
            Return False
        End Try

        ' True means every source row for the day was added and Update finished without an
        ' exception, including the case of zero rows.
        Return True
    End Function
End Class
