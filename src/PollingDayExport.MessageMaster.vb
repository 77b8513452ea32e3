' Copies every row of the メッセージマスタ table from the main database (AppGlobal.DB) into the same-named
' table of an Access MDB, using the class's shared mdbAdapter, mdbDataSet, mdbDataTable and
' mdbDataRow. The source rows are read into a DataTable first. The MDB table is then filled
' through the adapter, the source rows are appended as new rows, and one Update call writes them.
' Any failure shows an error box and returns False. Option Compare Text makes the "NULL" string
' checks below case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class 上流連携_当日用分割処理

    ' メッセージマスタのエクスポート
    Private Function exportMessageMaster(ByVal wExeDate As DateTime, ByVal wExeID As String) As Boolean
        Dim strSQL As String
        Dim intRecCount As Integer
        Dim dtMessageMasterRecord As DataTable = Nothing

        ' Without a created main database, the method returns False silently, with no error box.
        If AppGlobal.DB Is Nothing Then Return False
        If Not AppGlobal.DB.IsCreated() Then Return False

        ' メッセージマスタのレコード取得
        strSQL = "SELECT * FROM [メッセージマスタ]"
        ' SQL文の終わり
        strSQL += "  ;"

        Try
            dtMessageMasterRecord = AppGlobal.DB.GetDataTable(strSQL)
        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "メッセージマスタテーブルの情報取得中にエラーが発生しました。", ex, strSQL)
            ' If GetDataTable threw, the assignment never happened, so this check normally finds
            ' Nothing.
            If Not dtMessageMasterRecord Is Nothing Then
                dtMessageMasterRecord.Dispose()
                dtMessageMasterRecord = Nothing
            End If
            Return False
        End Try

        '' DBに未接続の状態
        '' AccessのMDBデータベースに接続していることとして、動作
        Dim cb As System.Data.OleDb.OleDbCommandBuilder = Nothing
        Dim cmd As OleDbCommand = Nothing
        Try
            ' The command builder creates the insert command from the SelectCommand set below, so
            ' it must be attached to mdbAdapter before Update runs.
            cb = New System.Data.OleDb.OleDbCommandBuilder(mdbAdapter)

            Dim strSelectSQL As String = "SELECT * FROM メッセージマスタ;"
            cmd = New OleDbCommand(strSelectSQL, mdbDatabase.mConnection)
            mdbAdapter.SelectCommand = cmd

            ' テーブルからレコード情報の読み込み
            mdbAdapter.Fill(mdbDataSet, "メッセージマスタ")
            ' Rows loaded by Fill are Unchanged, while rows added in the loop are marked Added.
            ' Update therefore sends only the copied rows, as inserts.
            mdbDataTable = mdbDataSet.Tables("メッセージマスタ")

            Dim r As Integer
            ' An empty source table skips the loop. Update then writes nothing and the method
            ' still returns True.
            For r = 0 To dtMessageMasterRecord.Rows.Count - 1

                ' DBに書き込むフィールドの定義
                mdbDataRow = mdbDataTable.NewRow()
                ' These key and type columns are copied as GetInteger returns them, with no
                ' sentinel check, unlike the optional columns below.
                mdbDataRow("ID") = GetInteger(dtMessageMasterRecord.Rows(r)("ID"))
                mdbDataRow("画面種別") = GetInteger(dtMessageMasterRecord.Rows(r)("画面種別"))
                mdbDataRow("表示状態") = GetInteger(dtMessageMasterRecord.Rows(r)("表示状態"))
                mdbDataRow("メッセージ") = GetString(dtMessageMasterRecord.Rows(r)("メッセージ"))

                mdbDataRow("アイコン種別") = GetInteger(dtMessageMasterRecord.Rows(r)("アイコン種別"))
                ' GetString receives "NULL" as the fallback, and any value reading "NULL" in any
                ' letter case is stored as DBNull. For example, a source value "null" ends up as
                ' DBNull in the MDB.
                If GetString(dtMessageMasterRecord.Rows(r)("アイコンファイルパス"), "NULL") <> "NULL" Then
                    mdbDataRow("アイコンファイルパス") = GetString(dtMessageMasterRecord.Rows(r)("アイコンファイルパス"))
                Else
                    mdbDataRow("アイコンファイルパス") = DBNull.Value
                End If

                mdbDataRow("フラッシュ回数") = GetInteger(dtMessageMasterRecord.Rows(r)("フラッシュ回数"))

                ' Integer.MinValue from GetInteger is treated as "no value" and stored as DBNull.
                ' Any other number, such as 500, is copied as it is.
                If GetInteger(dtMessageMasterRecord.Rows(r)("フラッシュ間隔")) <> Integer.MinValue Then
                    mdbDataRow("フラッシュ間隔") = GetInteger(dtMessageMasterRecord.Rows(r)("フラッシュ間隔"))
                Else
                    mdbDataRow("フラッシュ間隔") = DBNull.Value
                End If

                If GetInteger(dtMessageMasterRecord.Rows(r)("フラッシュ色1")) <> Integer.MinValue Then
                    mdbDataRow("フラッシュ色1") = GetInteger(dtMessageMasterRecord.Rows(r)("フラッシュ色1"))
                Else
                    mdbDataRow("フラッシュ色1") = DBNull.Value
                End If

                If GetInteger(dtMessageMasterRecord.Rows(r)("フラッシュ色2")) <> Integer.MinValue Then
                    mdbDataRow("フラッシュ色2") = GetInteger(dtMessageMasterRecord.Rows(r)("フラッシュ色2"))
                Else
                    mdbDataRow("フラッシュ色2") = DBNull.Value
                End If


                mdbDataRow("音声種別") = GetInteger(dtMessageMasterRecord.Rows(r)("音声種別"))
                If GetString(dtMessageMasterRecord.Rows(r)("音声ファイルパス"), "NULL") <> "NULL" Then
                    mdbDataRow("音声ファイルパス") = GetString(dtMessageMasterRecord.Rows(r)("音声ファイルパス"))
                Else
                    mdbDataRow("音声ファイルパス") = DBNull.Value
                End If

                If GetString(dtMessageMasterRecord.Rows(r)("ボックスタイトル"), "NULL") <> "NULL" Then
                    mdbDataRow("ボックスタイトル") = GetString(dtMessageMasterRecord.Rows(r)("ボックスタイトル"))
                Else
                    mdbDataRow("ボックスタイトル") = DBNull.Value
                End If

                If GetInteger(dtMessageMasterRecord.Rows(r)("ボックス背景色")) <> Integer.MinValue Then
                    mdbDataRow("ボックス背景色") = GetInteger(dtMessageMasterRecord.Rows(r)("ボックス背景色"))
                Else
                    mdbDataRow("ボックス背景色") = DBNull.Value
                End If

                If GetInteger(dtMessageMasterRecord.Rows(r)("ボックス文字色")) <> Integer.MinValue Then
                    mdbDataRow("ボックス文字色") = GetInteger(dtMessageMasterRecord.Rows(r)("ボックス文字色"))
                Else
                    mdbDataRow("ボックス文字色") = DBNull.Value
                End If

                ' DateTime.MinValue plays the same "no value" role for dates.
                If GetDate(dtMessageMasterRecord.Rows(r)("UpdateTime")) <> DateTime.MinValue Then
                    mdbDataRow("UpdateTime") = GetDate(dtMessageMasterRecord.Rows(r)("UpdateTime"))
                Else
                    mdbDataRow("UpdateTime") = DBNull.Value
                End If

                If GetString(dtMessageMasterRecord.Rows(r)("UpdateUser"), "NULL") <> "NULL" Then
                    mdbDataRow("UpdateUser") = GetString(dtMessageMasterRecord.Rows(r)("UpdateUser"))
                Else
                    mdbDataRow("UpdateUser") = DBNull.Value
                End If

                ' レコードへの追加
                mdbDataTable.Rows.Add(mdbDataRow)
            Next r

            ' ＤＢへの更新
            intRecCount = mdbAdapter.Update(mdbDataSet, "メッセージマスタ")

            ' 解放処理　アダプターのデータベースからの接続切断
            cmd.Dispose()
            cb.Dispose()

            ' Clearing the loaded and inserted rows keeps the next Fill on this shared dataset
            ' from adding to stale rows.
            mdbDataSet.Tables("メッセージマスタ").Clear()

        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", ex)
            ' cmd and cb may still be Nothing here if the failure came before they were created.
            releaseExport(cmd, cb, "メッセージマスタ")
            Return False
        End Try

        Return True
    End Function

End Class
