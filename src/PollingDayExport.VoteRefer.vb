' Copies one polling day's rows from two tables of the main database (AppGlobal.DB) into the
' same-named tables of the export database. For each table, the rows are read with a
' date-and-election filter, then rebuilt one by one as new rows of the class-level mdbDataSet, and
' written through mdbAdapter with commands from an OleDbCommandBuilder. mdbAdapter, mdbDataSet,
' mdbDataTable and mdbDataRow are class fields shared by both functions, so each function clears
' its dataset table before returning. Both functions return True on success and False on any
' failure.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class 上流連携_当日用分割処理

   
    ''' <summary>
    ''' 投票立会人情報テーブルの情報を出力する
    ''' </summary>
    ''' <param name="wExeDate">選挙日</param>
    ''' <param name="wExeID">選挙ID</param>
    Private Function exportVoteRefer(ByVal wExeDate As Date, wExeID As String) As Boolean

        ' Returns False before anything is read or written when the main database object is
        ' missing or not created.
        If (AppGlobal.DB Is Nothing = True) Then Return False
        If (AppGlobal.DB.IsCreated = False) Then Return False
        Dim strSelectSQL As String
        Dim strSql As String
        Dim ret As Integer
        Dim dt As DataTable = Nothing

        strSql = "SELECT * FROM [投票立会人情報]"
        ' The two date conditions form a half-open one-day window: for wExeDate 00:00 on a given
        ' day, rows from that midnight up to, but not including, the next midnight are taken.
        strSql = strSql & " WHERE  [投票日] >= " & GetSqlDateTimeValue(wExeDate)
        strSql = strSql & " AND    [投票日] <  " & GetSqlDateTimeValue(wExeDate.AddDays(1))
        ' The election-ID condition is wrapped in parentheses so that any OR inside it cannot bind
        ' looser than the date conditions.
        strSql = strSql & " AND    (           " & getSqlStrWhereElecIDList(wExeDate) & " ) "
        strSql = strSql & "  ;"
        Try
            dt = AppGlobal.DB.GetDataTable(strSql)
        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "投票立会人情報テーブルの情報取得中にエラーが発生しました。", ex, strSql)
            If (dt Is Nothing = False) Then
                dt.Dispose()
                dt = Nothing
            End If
            Return False
        End Try

        Dim cbuilder As OleDbCommandBuilder
        Dim oleCommand As OleDbCommand
        Try
            ' The builder derives insert, update and delete commands for mdbAdapter from the
            ' SelectCommand set below, so the full-table SELECT must be in place before Update
            ' runs.
            cbuilder = New OleDbCommandBuilder(mdbAdapter)
            '一括更新処理。データセットのデータを出力用テーブルに書き込む
            strSelectSQL = "SELECT * FROM 投票立会人情報;"
            oleCommand = New OleDbCommand(strSelectSQL, mdbDatabase.mConnection)
            mdbAdapter.SelectCommand = oleCommand
            ' Fill loads the export table's current rows and schema. Update then writes only rows
            ' whose state is Added, which are the rows created in the loop.
            mdbAdapter.Fill(mdbDataSet, "投票立会人情報")
            mdbDataTable = mdbDataSet.Tables("投票立会人情報")
            For i As Integer = 0 To dt.Rows.Count - 1
                mdbDataRow = mdbDataTable.NewRow

                ' Key columns are copied through the converters without a null check.
                mdbDataRow("選挙ID") = GetInteger(dt.Rows(i)("選挙ID"))
                mdbDataRow("投票日") = GetDate(dt.Rows(i)("投票日"))
                mdbDataRow("投票場所") = GetString(dt.Rows(i)("投票場所"))
                mdbDataRow("選任種別") = GetInteger(dt.Rows(i)("選任種別"))
                mdbDataRow("立会人ID") = GetInteger(dt.Rows(i)("立会人ID"))

                ' A missing value is read as the default "NULL" and stored as DBNull. Because
                ' Option Compare Text makes this comparison case-insensitive, a stored text such
                ' as "null" is also written as DBNull.
                If GetString(dt.Rows(i)("立会人名"), "NULL") <> "NULL" Then
                    mdbDataRow("立会人名") = GetString(dt.Rows(i)("立会人名"))
                Else
                    mdbDataRow("立会人名") = DBNull.Value
                End If
                If GetString(dt.Rows(i)("党派名"), "NULL") <> "NULL" Then
                    mdbDataRow("党派名") = GetString(dt.Rows(i)("党派名"))
                Else
                    mdbDataRow("党派名") = DBNull.Value
                End If
                ' For a Date, Nothing is the default value 0001-01-01 00:00, so only a source date
                ' equal to that default is written as DBNull.
                If GetDate(dt.Rows(i)("選任年月日")) <> Nothing Then
                    mdbDataRow("選任年月日") = GetDate(dt.Rows(i)("選任年月日"))
                Else
                    mdbDataRow("選任年月日") = DBNull.Value
                End If
                If GetDate(dt.Rows(i)("立会開始")) <> Nothing Then
                    mdbDataRow("立会開始") = GetDate(dt.Rows(i)("立会開始"))
                Else
                    mdbDataRow("立会開始") = DBNull.Value
                End If
                If GetDate(dt.Rows(i)("立会終了")) <> Nothing Then
                    mdbDataRow("立会終了") = GetDate(dt.Rows(i)("立会終了"))
                Else
                    mdbDataRow("立会終了") = DBNull.Value
                End If
                If GetDate(dt.Rows(i)("参会時刻")) <> Nothing Then
                    mdbDataRow("参会時刻") = GetDate(dt.Rows(i)("参会時刻"))
                Else
                    mdbDataRow("参会時刻") = DBNull.Value
                End If
                If GetDate(dt.Rows(i)("辞職時刻")) <> Nothing Then
                    mdbDataRow("辞職時刻") = GetDate(dt.Rows(i)("辞職時刻"))
                Else
                    mdbDataRow("辞職時刻") = DBNull.Value
                End If
                If GetString(dt.Rows(i)("辞職事由"), "NULL") <> "NULL" Then
                    mdbDataRow("辞職事由") = GetString(dt.Rows(i)("辞職事由"))
                Else
                    mdbDataRow("辞職事由") = DBNull.Value
                End If
                If GetDate(dt.Rows(i)("UpdateTime")) <> Nothing Then
                    mdbDataRow("UpdateTime") = GetDate(dt.Rows(i)("UpdateTime"))
                Else
                    mdbDataRow("UpdateTime") = DBNull.Value
                End If
                If GetString(dt.Rows(i)("UpdateUser"), "NULL") <> "NULL" Then
                    mdbDataRow("UpdateUser") = GetString(dt.Rows(i)("UpdateUser"))
                Else
                    mdbDataRow("UpdateUser") = DBNull.Value
                End If
                'データをテーブルに行を追加
                mdbDataTable.Rows.Add(mdbDataRow)
            Next i

            ' Update sends an INSERT for each added row and returns the number of rows affected.
            ret = mdbAdapter.Update(mdbDataSet, "投票立会人情報")
            oleCommand.Dispose()
            cbuilder.Dispose()
            ' Clearing the shared dataset table keeps these rows from being sent again by a later
            ' Fill and Update of the same table name.
            mdbDataSet.Tables("投票立会人情報").Clear()

        Catch ex As Exception
            ' On any failure inside this block, the command, the builder and the table name are
            ' handed to releaseExport before False is returned.
            ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", ex)
            releaseExport(oleCommand, cbuilder, "投票立会人情報")
            Return False
        End Try

        Return True

    End Function
    ''' <summary>
    ''' 投票録集計情報テーブルの情報を出力する
    ''' </summary>
    ''' <param name="wExeDate">選挙日</param>
    ''' <param name="wExeID">選挙ID</param>
    Private Function exportVoteSum(ByVal wExeDate As Date, wExeID As String) As Boolean

        ' Same guard, window and election filter as exportVoteRefer, applied to the tally table.
        If (AppGlobal.DB Is Nothing = True) Then Return False
        If (AppGlobal.DB.IsCreated = False) Then Return False
        Dim strSelectSQL As String
        Dim strSql As String
        Dim ret As Integer
        Dim dt As DataTable = Nothing

        strSql = "SELECT * FROM [投票録集計情報]"
        strSql = strSql & " WHERE  [投票日] >= " & GetSqlDateTimeValue(wExeDate)
        strSql = strSql & " AND    [投票日] <  " & GetSqlDateTimeValue(wExeDate.AddDays(1))
        strSql = strSql & " AND    (           " & getSqlStrWhereElecIDList(wExeDate) & " ) "
        strSql = strSql & "  ;"
        Try
            dt = AppGlobal.DB.GetDataTable(strSql)
        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "投票録集計情報テーブルの情報取得中にエラーが発生しました。", ex, strSql)
            If (dt Is Nothing = False) Then
                dt.Dispose()
                dt = Nothing
            End If
            Return False
        End Try

        Dim cbuilder As OleDbCommandBuilder
        Dim oleCommand As OleDbCommand
        Try
            cbuilder = New OleDbCommandBuilder(mdbAdapter)
            '一括更新処理。データセットのデータを出力用テーブルに書き込む
            strSelectSQL = "SELECT * FROM 投票録集計情報;"
            oleCommand = New OleDbCommand(strSelectSQL, mdbDatabase.mConnection)
            mdbAdapter.SelectCommand = oleCommand
            mdbAdapter.Fill(mdbDataSet, "投票録集計情報")
            mdbDataTable = mdbDataSet.Tables("投票録集計情報")
            ' Each source row of the day becomes one added row in the export table.
            For i As Integer = 0 To dt.Rows.Count - 1
                mdbDataRow = mdbDataTable.NewRow

                mdbDataRow("選挙ID") = GetInteger(dt.Rows(i)("選挙ID"))
                mdbDataRow("投票日") = GetDate(dt.Rows(i)("投票日"))
                mdbDataRow("投票場所") = GetString(dt.Rows(i)("投票場所"))
                mdbDataRow("項目ID") = GetInteger(dt.Rows(i)("項目ID"))

                '--集計数男
                If GetInteger(dt.Rows(i)("集計数男")) <> Integer.MinValue Then
                    mdbDataRow("集計数男") = GetInteger(dt.Rows(i)("集計数男"))
                Else
                    mdbDataRow("集計数男") = DBNull.Value
                End If
                '--集計数女
                If GetInteger(dt.Rows(i)("集計数女")) <> Integer.MinValue Then
                    mdbDataRow("集計数女") = GetInteger(dt.Rows(i)("集計数女"))
                Else
                    mdbDataRow("集計数女") = DBNull.Value
                End If

                ' A source time equal to the default Date value is written as DBNull.
                If GetDate(dt.Rows(i)("UpdateTime")) <> Nothing Then
                    mdbDataRow("UpdateTime") = GetDate(dt.Rows(i)("UpdateTime"))
                Else
                    mdbDataRow("UpdateTime") = DBNull.Value
                End If
                If GetString(dt.Rows(i)("UpdateUser"), "NULL") <> "NULL" Then
                    mdbDataRow("UpdateUser") = GetString(dt.Rows(i)("UpdateUser"))
                Else
                    mdbDataRow("UpdateUser") = DBNull.Value
                End If

                'データをテーブルに行を追加
                mdbDataTable.Rows.Add(mdbDataRow)
            Next i

            ' Writes only the rows added in the loop above.
            ret = mdbAdapter.Update(mdbDataSet, "投票録集計情報")
            oleCommand.Dispose()
            cbuilder.Dispose()
            ' Empties the shared dataset table so the next export starts without leftover rows.
            mdbDataSet.Tables("投票録集計情報").Clear()

        Catch ex As Exception
            ' On failure, releaseExport receives this table's name before False is returned.
            ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", ex)
            releaseExport(oleCommand, cbuilder, "投票録集計情報")
            Return False
        End Try

        Return True

    End Function

End Class
