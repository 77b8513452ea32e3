' Copies one polling day's rows for two tables, voter counts and polling records, from the
' application database into same-named tables reached through the class's shared OleDb adapter,
' dataset and connection. Each function checks that AppGlobal.DB exists and is created, and
' selects source rows whose 投票日 falls in a one-day window and whose election matches
' getSqlStrWhereElecIDList. It then fills the target table through mdbAdapter, appends one new row
' per source row, and inserts them with Update through a command builder. The fields mdbAdapter,
' mdbDataSet, mdbDataTable and mdbDataRow are shared by both functions. Any exception shows an
' error box and makes the function return False.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Public Class 上流連携_当日用分割処理
	

	''' <summary>
	''' 投票者数情報 のエクスポート
	''' </summary>
    Private Function exportVoterCount(ByVal wExeDate As Date, ByVal wExeID As String) As Boolean

        ' No query is built or run unless the global database object exists and reports itself
        ' created, and the caller sees False for both cases.
        If AppGlobal.DB Is Nothing Then Return False
        If AppGlobal.DB.IsCreated() = False Then Return False

        Dim l_dtbTData As DataTable = Nothing					'取得レコード保管用DataTable
        Dim SQLstr As String									'SQL文字列バッファ
        '２）対象レコード抽出
        SQLstr = "SELECT * FROM [投票者数情報]"
        ' The window is half-open, from wExeDate up to but not including wExeDate plus one day. If
        ' wExeDate is midnight it covers that calendar day; if it carries 09:00, it covers 09:00
        ' to 09:00 on the next day.
        SQLstr = SQLstr & " WHERE  [投票日] >= " & GetSqlDateTimeValue(wExeDate)
        SQLstr = SQLstr & " AND    [投票日] <  " & GetSqlDateTimeValue(wExeDate.AddDays(1))
        ' The election filter is wrapped in parentheses so any OR it contains stays bound together
        ' and cannot escape the preceding AND date conditions.
        SQLstr = SQLstr & " AND    (           " & getSqlStrWhereElecIDList(wExeDate) & " ) "
        SQLstr = SQLstr & "  ;"

        'エクスポートデータの読込
        Try
            l_dtbTData = AppGlobal.DB.GetDataTable(SQLstr)
        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "投票者数情報テーブルの情報取得中にエラーが発生しました。", ex, SQLstr)

            If l_dtbTData Is Nothing = False Then
                l_dtbTData.Dispose()
                l_dtbTData = Nothing
            End If
            Return False
        End Try

        '３）ファイル書込み
        Dim l_odbCmdBuilder As OleDb.OleDbCommandBuilder		'DBコマンドビルダー

        Dim mdbSelectSQL As String				'SQL文字列バッファ
        Dim mdbSelectCmd As OleDb.OleDbCommand	'DBコマンド

        Dim l_i As Integer						'ループカウンタ
        Dim RecCount As Integer					'一時DBレコード数

        Try
            ' The builder derives the insert command from the adapter's SelectCommand, which is
            ' assigned just below; it must exist before Update runs.
            l_odbCmdBuilder = New OleDb.OleDbCommandBuilder(mdbAdapter)				'DBコマンドビルダー設定

            mdbSelectSQL = "SELECT * FROM 投票者数情報;"						'SQL生成
            mdbSelectCmd = New OleDb.OleDbCommand(mdbSelectSQL, mdbDatabase.mConnection)	'OleDbCommand作成

            mdbAdapter.SelectCommand = mdbSelectCmd									'接続設定
            ' Fill loads the target table's current rows and schema into the shared dataset, so
            ' NewRow yields rows with matching columns. Rows loaded here are unchanged, so Update
            ' sends only the newly added rows.
            Call mdbAdapter.Fill(mdbDataSet, "投票者数情報")
            mdbDataTable = mdbDataSet.Tables("投票者数情報")

            ' With zero source rows the loop is skipped, Update writes nothing, and the function
            ' still returns True.
            For l_i = 0 To l_dtbTData.Rows.Count - 1

                mdbDataRow = mdbDataTable.NewRow()

                mdbDataRow("種別") = GetInteger(l_dtbTData.Rows(l_i)("種別"))
                mdbDataRow("選挙ID") = GetInteger(l_dtbTData.Rows(l_i)("選挙ID"))
                mdbDataRow("選挙区コード") = GetString(l_dtbTData.Rows(l_i)("選挙区コード"))
                mdbDataRow("投票場所") = GetString(l_dtbTData.Rows(l_i)("投票場所"))
                mdbDataRow("投票日") = GetDate(l_dtbTData.Rows(l_i)("投票日"))
                mdbDataRow("性別") = GetInteger(l_dtbTData.Rows(l_i)("性別"))
                mdbDataRow("投票者数") = GetInteger(l_dtbTData.Rows(l_i)("投票者数"))

                ' A GetDate result equal to Date.MinValue is treated as no value and stored as
                ' DBNull instead of that minimum date.
                If GetDate(l_dtbTData.Rows(l_i)("UpdateTime")) <> Date.MinValue Then
                    mdbDataRow("UpdateTime") = GetDate(l_dtbTData.Rows(l_i)("UpdateTime"))
                Else
                    mdbDataRow("UpdateTime") = System.DBNull.Value
                End If

                ' GetString falls back to "NULL" here. Under Option Compare Text the comparison
                ' ignores case, so a stored text such as "null" is also written as DBNull.
                If GetString(l_dtbTData.Rows(l_i)("UpdateUser"), "NULL") <> "NULL" Then
                    mdbDataRow("UpdateUser") = GetString(l_dtbTData.Rows(l_i)("UpdateUser"))
                Else
                    mdbDataRow("UpdateUser") = System.DBNull.Value
                End If

                mdbDataTable.Rows.Add(mdbDataRow)
            Next

            ' Update issues an insert for each row in the Added state; RecCount receives the
            ' number of rows affected.
            RecCount = mdbAdapter.Update(mdbDataSet, "投票者数情報")
            mdbSelectCmd.Dispose()
            l_odbCmdBuilder.Dispose()

            ' Clearing the table in the shared dataset drops the loaded and inserted rows, so they
            ' are not carried into later uses of the same dataset.
            mdbDataSet.Tables("投票者数情報").Clear()                                         '読込したデータの消去

        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", ex)
            ' On a write failure the command, the builder and the table name go to releaseExport
            ' before False is returned.
            releaseExport(mdbSelectCmd, l_odbCmdBuilder, "投票者数情報")
            Return False
        End Try

        Return True

    End Function
	
	
	''' <summary>
	''' 投票録情報 のエクスポート
	''' </summary>
    Private Function exportVoteRec(ByVal wExeDate As Date, ByVal wExeID As String) As Boolean

        ' Same availability guard as the voter-count export: nothing runs without a created
        ' database object.
        If AppGlobal.DB Is Nothing Then Return False
        If AppGlobal.DB.IsCreated() = False Then Return False

        Dim l_dtbTData As DataTable = Nothing					'取得レコード保管用DataTable
        Dim SQLstr As String									'SQL文字列バッファ
        '２）対象レコード抽出
        SQLstr = "SELECT * FROM [投票録情報]"
        ' Same half-open one-day window on 投票日 and the same parenthesised election filter as the
        ' voter-count query.
        SQLstr = SQLstr & " WHERE  [投票日] >= " & GetSqlDateTimeValue(wExeDate)
        SQLstr = SQLstr & " AND    [投票日] <  " & GetSqlDateTimeValue(wExeDate.AddDays(1))
        SQLstr = SQLstr & " AND    (           " & getSqlStrWhereElecIDList(wExeDate) & " ) "
        SQLstr = SQLstr & "  ;"

        'エクスポートデータの読込
        Try
            l_dtbTData = AppGlobal.DB.GetDataTable(SQLstr)
        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "投票録情報テーブルの情報取得中にエラーが発生しました。", ex, SQLstr)

            If l_dtbTData Is Nothing = False Then
                l_dtbTData.Dispose()
                l_dtbTData = Nothing
            End If
            Return False
        End Try

        '３）ファイル書込み
        Dim l_odbCmdBuilder As OleDb.OleDbCommandBuilder		'DBコマンドビルダー

        Dim mdbSelectSQL As String				'SQL文字列バッファ
        Dim mdbSelectCmd As OleDb.OleDbCommand	'DBコマンド

        Dim l_i As Integer						'ループカウンタ
        Dim RecCount As Integer					'一時DBレコード数

        Try
            l_odbCmdBuilder = New OleDb.OleDbCommandBuilder(mdbAdapter)				'DBコマンドビルダー設定

            mdbSelectSQL = "SELECT * FROM 投票録情報;"						'SQL生成
            mdbSelectCmd = New OleDb.OleDbCommand(mdbSelectSQL, mdbDatabase.mConnection)	'OleDbCommand作成

            mdbAdapter.SelectCommand = mdbSelectCmd									'接続設定
            Call mdbAdapter.Fill(mdbDataSet, "投票録情報")
            mdbDataTable = mdbDataSet.Tables("投票録情報")

            ' Each source row becomes one new target row. Optional text, date and integer columns
            ' are mapped to DBNull when their converter returns the fallback or sentinel value.
            For l_i = 0 To l_dtbTData.Rows.Count - 1

                mdbDataRow = mdbDataTable.NewRow()

                mdbDataRow("選挙ID") = GetInteger(l_dtbTData.Rows(l_i)("選挙ID"))
                mdbDataRow("投票日") = GetDate(l_dtbTData.Rows(l_i)("投票日"))
                mdbDataRow("投票場所") = GetString(l_dtbTData.Rows(l_i)("投票場所"))

                ' Optional text columns use the "NULL" fallback; as above, the comparison is
                ' case-insensitive.
                If GetString(l_dtbTData.Rows(l_i)("開設場所"), "NULL") <> "NULL" Then
                    mdbDataRow("開設場所") = GetString(l_dtbTData.Rows(l_i)("開設場所"))
                Else
                    mdbDataRow("開設場所") = System.DBNull.Value
                End If

                If GetDate(l_dtbTData.Rows(l_i)("投票開始")) <> Date.MinValue Then
                    mdbDataRow("投票開始") = GetDate(l_dtbTData.Rows(l_i)("投票開始"))
                Else
                    mdbDataRow("投票開始") = System.DBNull.Value
                End If

                If GetDate(l_dtbTData.Rows(l_i)("投票終了")) <> Date.MinValue Then
                    mdbDataRow("投票終了") = GetDate(l_dtbTData.Rows(l_i)("投票終了"))
                Else
                    mdbDataRow("投票終了") = System.DBNull.Value
                End If

                If GetString(l_dtbTData.Rows(l_i)("確認者氏名"), "NULL") <> "NULL" Then
                    mdbDataRow("確認者氏名") = GetString(l_dtbTData.Rows(l_i)("確認者氏名"))
                Else
                    mdbDataRow("確認者氏名") = System.DBNull.Value
                End If

                If GetString(l_dtbTData.Rows(l_i)("確認者住所"), "NULL") <> "NULL" Then
                    mdbDataRow("確認者住所") = GetString(l_dtbTData.Rows(l_i)("確認者住所"))
                Else
                    mdbDataRow("確認者住所") = System.DBNull.Value
                End If

                ' Integer.MinValue from GetInteger is treated as no value, so a missing worker
                ' count is stored as DBNull rather than a large negative number.
                If GetInteger(l_dtbTData.Rows(l_i)("従事者数選管")) <> Integer.MinValue Then
                    mdbDataRow("従事者数選管") = GetInteger(l_dtbTData.Rows(l_i)("従事者数選管"))
                Else
                    mdbDataRow("従事者数選管") = System.DBNull.Value
                End If

                If GetInteger(l_dtbTData.Rows(l_i)("従事者数職員")) <> Integer.MinValue Then
                    mdbDataRow("従事者数職員") = GetInteger(l_dtbTData.Rows(l_i)("従事者数職員"))
                Else
                    mdbDataRow("従事者数職員") = System.DBNull.Value
                End If

                If GetInteger(l_dtbTData.Rows(l_i)("従事者数他")) <> Integer.MinValue Then
                    mdbDataRow("従事者数他") = GetInteger(l_dtbTData.Rows(l_i)("従事者数他"))
                Else
                    mdbDataRow("従事者数他") = System.DBNull.Value
                End If

                ' The total is copied as stored, not recomputed from the three worker counts
                ' above, so it may differ from their sum if the source does.
                If GetInteger(l_dtbTData.Rows(l_i)("従事者数計")) <> Integer.MinValue Then
                    mdbDataRow("従事者数計") = GetInteger(l_dtbTData.Rows(l_i)("従事者数計"))
                Else
                    mdbDataRow("従事者数計") = System.DBNull.Value
                End If

                If GetDate(l_dtbTData.Rows(l_i)("UpdateTime")) <> Date.MinValue Then
                    mdbDataRow("UpdateTime") = GetDate(l_dtbTData.Rows(l_i)("UpdateTime"))
                Else
                    mdbDataRow("UpdateTime") = System.DBNull.Value
                End If

                If GetString(l_dtbTData.Rows(l_i)("UpdateUser"), "NULL") <> "NULL" Then
                    mdbDataRow("UpdateUser") = GetString(l_dtbTData.Rows(l_i)("UpdateUser"))
                Else
                    mdbDataRow("UpdateUser") = System.DBNull.Value
                End If

                mdbDataTable.Rows.Add(mdbDataRow)
            Next

            ' Inserts the appended polling-record rows through the builder-generated command.
            RecCount = mdbAdapter.Update(mdbDataSet, "投票録情報")
            mdbSelectCmd.Dispose()
            l_odbCmdBuilder.Dispose()

            ' Empties the polling-record table in the shared dataset after a successful update, as
            ' the voter-count export does.
            mdbDataSet.Tables("投票録情報").Clear()                                         '読込したデータの消去

        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", ex)
            ' The same releaseExport cleanup as the voter-count export, here for the
            ' polling-record table.
            releaseExport(mdbSelectCmd, l_odbCmdBuilder, "投票録情報")
            Return False
        End Try

        Return True

    End Function
	
End Class
