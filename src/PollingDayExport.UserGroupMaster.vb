Option Compare Text

Imports System.Data.OleDb

Partial Public Class 上流連携_当日用分割処理

    ''=========================================================================================
    ''　機能：ユーザー情報テーブルのデータを更新処理する
    ''
    ''　戻値：True  ：成功
    ''　　　：False ：失敗
    ''
    ''     ：
    ''=========================================================================================
    Private Function exportUserInfo(ByVal wExeDate As DateTime, _
                                    ByVal wExeID As String) As Boolean

        ' Without a created source database nothing is read or written, and the method reports
        ' failure before touching the target.
        If AppGlobal.DB Is Nothing Then Return False
        If Not AppGlobal.DB.IsCreated Then Return False

        Dim wSelect As String
        Dim wRecCount As Integer
        Dim wSQLSTRING As String

        Dim wRecords As DataTable = Nothing

        Dim I As Integer

        ''Δユーザー情報テーブルのデータを読み込む
        wSQLSTRING = "SELECT * FROM [ユーザー情報]"
        wSQLSTRING = wSQLSTRING & "  ;"

        Try

            ' The whole source table is loaded into memory in one call, whatever its size.
            wRecords = AppGlobal.DB.GetDataTable(wSQLSTRING)

        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "ユーザー情報テーブルの情報取得中にエラーが発生しました。", ex, wSQLSTRING)
            If (wRecords IsNot Nothing) Then
                wRecords.Dispose()
                wRecords = Nothing
            End If
            Return False
        End Try

        ' These are declared outside the Try so the Catch can pass them to releaseExport; either
        ' one is still Nothing if the failure happens before it is created.
        Dim builder As OleDbCommandBuilder = Nothing
        Dim cmd As OleDbCommand = Nothing
        Try

            ''↓今回はDBが空っぽ前提なので、全件追加実行
            builder = New OleDbCommandBuilder(mdbAdapter)

            ' SelectCommand プロパティを設定する。(必須)
            wSelect = "SELECT * FROM ユーザー情報;"

            ' The command builder derives its INSERT from this SelectCommand when Update runs, so
            ' the SELECT must name the target table and its columns.
            cmd = New OleDbCommand(wSelect, mdbDatabase.mConnection)

            ' Rows that Fill loads from the target stay Unchanged, so the later Update sends only
            ' the rows added in the loop below.
            mdbAdapter.SelectCommand = cmd

            '本体用DBに接続
            mdbAdapter.Fill(mdbDataSet, "ユーザー情報")

            ' テーブル名を取得する。
            mdbDataTable = mdbDataSet.Tables("ユーザー情報")

            ' 行の追加を実行する。
            For I = 0 To wRecords.Rows.Count - 1

                ' 行を生成する。
                mdbDataRow = mdbDataTable.NewRow()

                '------------------------------------------------------

                mdbDataRow("ID") = GetString( _
                                   wRecords.Rows(I)("ID") _
                                 )

                ' ID, password and group are copied without a NULL check, so whatever GetString
                ' returns for a missing value is stored as is.
                mdbDataRow("パスワード") = GetString( _
                                   wRecords.Rows(I)("パスワード") _
                                 )

                mdbDataRow("グループ") = GetString( _
                                   wRecords.Rows(I)("グループ") _
                                 )

                ' A result equal to "NULL" is written as DBNull. This happens when GetString falls
                ' back to the second argument, or when the stored text is that word in any letter
                ' case, because Option Compare Text makes the comparison case-insensitive.
                If GetString( _
                     wRecords.Rows(I)("担当者コード"), "NULL" _
                   ) <> "NULL" Then
                    mdbDataRow("担当者コード") = GetString( _
                                       wRecords.Rows(I)("担当者コード") _
                                     )
                Else
                    mdbDataRow("担当者コード") = DBNull.Value
                End If

                If GetString( _
                     wRecords.Rows(I)("担当者名"), "NULL" _
                   ) <> "NULL" Then
                    mdbDataRow("担当者名") = GetString( _
                                       wRecords.Rows(I)("担当者名") _
                                     )
                Else
                    mdbDataRow("担当者名") = DBNull.Value
                End If

                If GetString( _
                     wRecords.Rows(I)("組織コード"), "NULL" _
                   ) <> "NULL" Then
                    mdbDataRow("組織コード") = GetString( _
                                       wRecords.Rows(I)("組織コード") _
                                     )
                Else
                    mdbDataRow("組織コード") = DBNull.Value
                End If

                If GetString( _
                     wRecords.Rows(I)("組織名"), "NULL" _
                   ) <> "NULL" Then
                    mdbDataRow("組織名") = GetString( _
                                       wRecords.Rows(I)("組織名") _
                                     )
                Else
                    mdbDataRow("組織名") = DBNull.Value
                End If

                If GetString( _
                     wRecords.Rows(I)("役職コード"), "NULL" _
                   ) <> "NULL" Then
                    mdbDataRow("役職コード") = GetString( _
                                       wRecords.Rows(I)("役職コード") _
                                     )
                Else
                    mdbDataRow("役職コード") = DBNull.Value
                End If

                If GetString( _
                     wRecords.Rows(I)("役職名"), "NULL" _
                   ) <> "NULL" Then
                    mdbDataRow("役職名") = GetString( _
                                       wRecords.Rows(I)("役職名") _
                                     )
                Else
                    mdbDataRow("役職名") = DBNull.Value
                End If

                ' Dates use DateTime.MinValue as the marker. A row whose GetDate result is
                ' MinValue gets DBNull, and any other value is copied, so a real date equal to
                ' MinValue cannot be transferred.
                If GetDate( _
                     wRecords.Rows(I)("UpdateTime") _
                   ) <> DateTime.MinValue Then
                    mdbDataRow("UpdateTime") = GetDate( _
                                       wRecords.Rows(I)("UpdateTime") _
                                     )
                Else
                    mdbDataRow("UpdateTime") = DBNull.Value
                End If

                If GetString( _
                     wRecords.Rows(I)("UpdateUser"), "NULL" _
                   ) <> "NULL" Then
                    mdbDataRow("UpdateUser") = GetString( _
                                       wRecords.Rows(I)("UpdateUser") _
                                     )
                Else
                    mdbDataRow("UpdateUser") = DBNull.Value
                End If

                ' 行の追加を実行する。
                mdbDataTable.Rows.Add(mdbDataRow)

            Next

            ' Each Added row becomes one INSERT, and no transaction is opened here, so rows sent
            ' before an error stay in the target. The affected count goes to wRecCount, and
            ' success is decided only by whether an exception occurs.
            wRecCount = mdbAdapter.Update(mdbDataSet, "ユーザー情報")

            cmd.Dispose()
            builder.Dispose()
            ' Clearing the table keeps the rows from Fill and the loop from piling up in the
            ' shared data set before its next use under the same name.
            mdbDataSet.Tables("ユーザー情報").Clear()

        Catch Ex As Exception
            ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", Ex)
            ' On any error in the copy stage, cleanup goes to releaseExport with the table name,
            ' and cmd or builder may still be Nothing.
            releaseExport(cmd, builder, "ユーザー情報")
            Return False
        End Try

        Return True

    End Function


    ''=========================================================================================
    ''　機能：グループ情報テーブルのデータを更新処理する
    ''
    ''　戻値：True  ：成功
    ''　　　：False ：失敗
    ''
    ''     ：
    ''=========================================================================================
    Private Function exportGroupInfo(ByVal wExeDate As DateTime, _
                                     ByVal wExeID As String) As Boolean
        ' The same guard as the other exports: a missing or uncreated source database means
        ' failure without opening a command.
        If AppGlobal.DB Is Nothing Then Return False
        If Not AppGlobal.DB.IsCreated Then Return False

        Dim cmd As OleDb.OleDbCommand

        Dim wRecCount As Integer
        Dim wSQLSTRING As String

        Try
            ' No DataTable is used here; the target database itself pulls the rows from the source
            ' in a single statement.
            cmd = New OleDbCommand()

            '本体用DBに接続
            cmd.Connection = mdbDatabase.mConnection

            'コマンド
            wSQLSTRING = "INSERT INTO グループ情報 SELECT * FROM" & _
                          AppGlobal.DB.ConcatDatabaseName("グループ情報")

            ' A timeout of 0 lets the copy run as long as it needs instead of failing after the
            ' default interval.
            cmd.CommandTimeout = 0
            ' SELECT * feeds INSERT INTO without a column list, so both group tables must have the
            ' same number of columns in the same order. The name from ConcatDatabaseName follows
            ' "FROM" directly, so its text must supply any needed separator.
            cmd.CommandText = wSQLSTRING

            ' The inserted row count is stored in wRecCount, but only an exception turns the
            ' result into False.
            wRecCount = cmd.ExecuteNonQuery()

        Catch Ex As Exception
            ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", Ex)
            Return False
        Finally
            ' Finally disposes the command on both success and failure; the Nothing check covers a
            ' failure inside the constructor.
            If cmd IsNot Nothing Then cmd.Dispose()
        End Try

        Return True

    End Function

    ''=========================================================================================
    ''　機能：汎用マスタテーブルのデータを更新処理する
    ''
    ''　戻値：True  ：成功
    ''　　　：False ：失敗
    ''
    ''     ：
    ''=========================================================================================
    Private Function exportCommMaster(ByVal wExeDate As DateTime, _
                                      ByVal wExeID As String) As Boolean

        ' Like exportUserInfo, this returns False before any read if the source database is not
        ' available.
        If AppGlobal.DB Is Nothing Then Return False
        If Not AppGlobal.DB.IsCreated Then Return False

        Dim wSelect As String
        Dim wRecCount As Integer
        Dim wSQLSTRING As String

        Dim wRecords As DataTable = Nothing

        Dim I As Integer

        ''Δ汎用マスタテーブルのデータを読み込む
        wSQLSTRING = "SELECT * FROM [汎用マスタ]"
        wSQLSTRING = wSQLSTRING & "  ;"

        Try

            ' All general master rows are read into memory before the target is touched, so a read
            ' failure leaves the target unchanged.
            wRecords = AppGlobal.DB.GetDataTable(wSQLSTRING)

        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "汎用マスタテーブルの情報取得中にエラーが発生しました。", ex, wSQLSTRING)
            If (wRecords IsNot Nothing) Then
                wRecords.Dispose()
                wRecords = Nothing
            End If
            Return False
        End Try

        Dim builder As OleDbCommandBuilder = Nothing
        Dim cmd As OleDbCommand = Nothing
        Try

            ''↓今回はDBが空っぽ前提なので、全件追加実行
            builder = New OleDbCommandBuilder(mdbAdapter)

            ' SelectCommand プロパティを設定する。(必須)
            wSelect = "SELECT * FROM 汎用マスタ;"

            ' The builder generates its INSERT for 汎用マスタ from this SELECT on the target connection
            ' when Update runs.
            cmd = New OleDbCommand(wSelect, mdbDatabase.mConnection)

            mdbAdapter.SelectCommand = cmd

            '本体用DBに接続
            mdbAdapter.Fill(mdbDataSet, "汎用マスタ")

            ' テーブル名を取得する。
            mdbDataTable = mdbDataSet.Tables("汎用マスタ")

            ' 行の追加を実行する。
            For I = 0 To wRecords.Rows.Count - 1

                ' 行を生成する。
                mdbDataRow = mdbDataTable.NewRow()

                '------------------------------------------------------

                mdbDataRow("ID") = GetString( _
                                   wRecords.Rows(I)("ID") _
                                 )

                ' Text columns follow the same rule as in exportUserInfo: a "NULL" result, in any
                ' case, becomes DBNull.
                If GetString( _
                     wRecords.Rows(I)("設定端末"), "NULL" _
                   ) <> "NULL" Then
                    mdbDataRow("設定端末") = GetString( _
                                       wRecords.Rows(I)("設定端末") _
                                     )
                Else
                    mdbDataRow("設定端末") = DBNull.Value
                End If

                ' Integer columns use Integer.MinValue as the marker. If GetInteger returns it,
                ' DBNull is written; for example, a stored 0 is copied as 0, but a stored
                ' -2147483648 also becomes DBNull.
                If GetInteger( _
                     wRecords.Rows(I)("CodeI") _
                   ) <> Integer.MinValue Then
                    mdbDataRow("CodeI") = GetInteger( _
                                       wRecords.Rows(I)("CodeI") _
                                     )
                Else
                    mdbDataRow("CodeI") = DBNull.Value
                End If

                If GetString( _
                     wRecords.Rows(I)("CodeS"), "NULL" _
                   ) <> "NULL" Then
                    mdbDataRow("CodeS") = GetString( _
                                       wRecords.Rows(I)("CodeS") _
                                     )
                Else
                    mdbDataRow("CodeS") = DBNull.Value
                End If

                If GetInteger( _
                     wRecords.Rows(I)("DataI") _
                   ) <> Integer.MinValue Then
                    mdbDataRow("DataI") = GetInteger( _
                                       wRecords.Rows(I)("DataI") _
                                     )
                Else
                    mdbDataRow("DataI") = DBNull.Value
                End If

                If GetString( _
                     wRecords.Rows(I)("DataS"), "NULL" _
                   ) <> "NULL" Then
                    mdbDataRow("DataS") = GetString( _
                                       wRecords.Rows(I)("DataS") _
                                     )
                Else
                    mdbDataRow("DataS") = DBNull.Value
                End If

                ' DataD and UpdateTime treat DateTime.MinValue from GetDate as no value and store
                ' DBNull.
                If GetDate( _
                     wRecords.Rows(I)("DataD") _
                   ) <> DateTime.MinValue Then
                    mdbDataRow("DataD") = GetDate( _
                                       wRecords.Rows(I)("DataD") _
                                     )
                Else
                    mdbDataRow("DataD") = DBNull.Value
                End If

                If GetDate( _
                     wRecords.Rows(I)("UpdateTime") _
                   ) <> DateTime.MinValue Then
                    mdbDataRow("UpdateTime") = GetDate( _
                                       wRecords.Rows(I)("UpdateTime") _
                                     )
                Else
                    mdbDataRow("UpdateTime") = DBNull.Value
                End If

                If GetString( _
                     wRecords.Rows(I)("UpdateUser"), "NULL" _
                   ) <> "NULL" Then
                    mdbDataRow("UpdateUser") = GetString( _
                                       wRecords.Rows(I)("UpdateUser") _
                                     )
                Else
                    mdbDataRow("UpdateUser") = DBNull.Value
                End If

                ' 行の追加を実行する。
                mdbDataTable.Rows.Add(mdbDataRow)

            Next

            ' Only the rows added in the loop are sent as INSERTs; their count goes to wRecCount
            ' and is not compared with the number of source rows.
            wRecCount = mdbAdapter.Update(mdbDataSet, "汎用マスタ")

            cmd.Dispose()
            builder.Dispose()
            ' The 汎用マスタ table is emptied in the shared data set so a later Fill or Update under
            ' this name starts from no rows.
            mdbDataSet.Tables("汎用マスタ").Clear()

        Catch Ex As Exception
            ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", Ex)
            ' After an error, releaseExport receives whatever command and builder exist so far,
            ' and the method reports failure.
            releaseExport(cmd, builder, "汎用マスタ")
            Return False
        End Try

        Return True

    End Function

End Class
