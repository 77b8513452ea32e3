' Copies the election rows for one execution day from the main database into the 選挙情報 table of an
' mdb file. It reads the rows through AppGlobal.DB and maps each column into a new row of the
' class-level mdbDataTable. Empty source values become DBNull. One mdbAdapter.Update call then
' writes the new rows out. The adapter, dataset, row and connection are class fields shared with
' other parts of the class, and this method clears the dataset table when it finishes. With Option
' Compare Text, the `<> "NULL"` checks below ignore case, so a stored value of "null" is also
' written as DBNull.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class 上流連携_当日用分割処理

    'mdb用

    ''' <summary>
    ''' 選挙情報テーブルの情報書き出し
    ''' </summary>
    ''' <param name="wExeDate">執行日</param>
    ''' <param name="wExeID">執行ID</param>
    ''' <returns>書き出し結果(True=成功 False=失敗)</returns>
    ''' <remarks></remarks>
    Private Function exportElectionInfo(ByVal wExeDate As Date, ByVal wExeID As String) As Boolean

        'データベース接続チェック
        If AppGlobal.DB Is Nothing OrElse _
            AppGlobal.DB.IsCreated() = False Then

            ' Returns False without showing any message when there is no database object or it is
            ' not created.
            Return False
        End If

        ' Receives the row count returned by mdbAdapter.Update.
        Dim wRTN As Integer

        Dim i As Integer


        '選挙情報取得
        Dim TBL_選挙情報 As System.Data.DataTable = Nothing  'As DataTable

        Dim wSQL As String
        wSQL = "SELECT * FROM [選挙情報]"
        ' The range is half-open: it starts at wExeDate and ends before the same time one day
        ' later. For example, a wExeDate at midnight of day D matches every time on day D and
        ' nothing on D+1.
        wSQL &= " WHERE  [執行日] >= " & GetSqlDateTimeValue(wExeDate)
        wSQL &= " AND    [執行日] <  " & GetSqlDateTimeValue(wExeDate.AddDays(1))
        wSQL &= "  ;"

        Try
            TBL_選挙情報 = AppGlobal.DB.GetDataTable(wSQL)
        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "選挙情報テーブルの情報取得中にエラーが発生しました。", ex, wSQL)

            ' GetDataTable threw, so this is normally still Nothing, and the guard keeps Dispose
            ' from being called on Nothing.
            If TBL_選挙情報 IsNot Nothing Then
                TBL_選挙情報.Dispose()
                TBL_選挙情報 = Nothing
            End If

            Return False
        End Try


        Dim objOleDbCommand_B As OleDb.OleDbCommand
        Dim mdbCmdBuilder As OleDb.OleDbCommandBuilder
        Try

            Dim sql As String

            ' The builder generates the insert command from the adapter's SelectCommand, so Update
            ' can write the rows added below.
            mdbCmdBuilder = New OleDb.OleDbCommandBuilder(mdbAdapter)
            '----------------------

            sql = "SELECT * FROM 選挙情報;"
            objOleDbCommand_B = New OleDb.OleDbCommand(sql, mdbDatabase.mConnection)
            mdbAdapter.SelectCommand = objOleDbCommand_B
            ' Fill loads the mdb's existing rows first. They stay Unchanged, so Update writes only
            ' the rows added in the loop.
            mdbAdapter.Fill(mdbDataSet, "選挙情報")
            mdbDataTable = mdbDataSet.Tables("選挙情報")

            '----------------------

            For i = 0 To TBL_選挙情報.Rows.Count - 1

                mdbDataRow = mdbDataTable.NewRow
                ' ID and 執行日 are copied as-is. Every later column goes through a check that turns
                ' an empty source value into DBNull.
                mdbDataRow.Item("ID") = GetString(TBL_選挙情報.Rows(i)("ID"))
                mdbDataRow.Item("執行日") = GetDate(TBL_選挙情報.Rows(i)("執行日"))
                mdbDataRow.Item("選挙種別") = GetString(TBL_選挙情報.Rows(i)("選挙種別"))
                ' The text column is set only when GetString, given the "NULL" argument, returns
                ' something other than "NULL"; otherwise the column gets DBNull.
                If GetString(TBL_選挙情報.Rows(i)("選挙正式名称"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("選挙正式名称") = GetString(TBL_選挙情報.Rows(i)("選挙正式名称"))
                Else
                    mdbDataRow.Item("選挙正式名称") = System.DBNull.Value
                End If
                If GetString(TBL_選挙情報.Rows(i)("選挙名称"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("選挙名称") = GetString(TBL_選挙情報.Rows(i)("選挙名称"))
                Else
                    mdbDataRow.Item("選挙名称") = System.DBNull.Value
                End If
                If GetString(TBL_選挙情報.Rows(i)("選挙略称"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("選挙略称") = GetString(TBL_選挙情報.Rows(i)("選挙略称"))
                Else
                    mdbDataRow.Item("選挙略称") = System.DBNull.Value
                End If

                ' For a Date, Nothing means the default date value. A GetDate result equal to that
                ' default is written as DBNull instead of a real date.
                If GetDate(TBL_選挙情報.Rows(i)("公示告示日")) <> Nothing Then
                    mdbDataRow.Item("公示告示日") = GetDate(TBL_選挙情報.Rows(i)("公示告示日"))
                Else
                    mdbDataRow.Item("公示告示日") = System.DBNull.Value
                End If

                If GetDate(TBL_選挙情報.Rows(i)("在外交付開始日")) <> Nothing Then
                    mdbDataRow.Item("在外交付開始日") = GetDate(TBL_選挙情報.Rows(i)("在外交付開始日"))
                Else
                    mdbDataRow.Item("在外交付開始日") = System.DBNull.Value
                End If
                If GetDate(TBL_選挙情報.Rows(i)("交付開始日")) <> Nothing Then
                    mdbDataRow.Item("交付開始日") = GetDate(TBL_選挙情報.Rows(i)("交付開始日"))
                Else
                    mdbDataRow.Item("交付開始日") = System.DBNull.Value
                End If
                If GetDate(TBL_選挙情報.Rows(i)("交付終了日")) <> Nothing Then
                    mdbDataRow.Item("交付終了日") = GetDate(TBL_選挙情報.Rows(i)("交付終了日"))
                Else
                    mdbDataRow.Item("交付終了日") = System.DBNull.Value
                End If
                If GetDate(TBL_選挙情報.Rows(i)("受理開始日")) <> Nothing Then
                    mdbDataRow.Item("受理開始日") = GetDate(TBL_選挙情報.Rows(i)("受理開始日"))
                Else
                    mdbDataRow.Item("受理開始日") = System.DBNull.Value
                End If
                If GetDate(TBL_選挙情報.Rows(i)("期日前開始日")) <> Nothing Then
                    mdbDataRow.Item("期日前開始日") = GetDate(TBL_選挙情報.Rows(i)("期日前開始日"))
                Else
                    mdbDataRow.Item("期日前開始日") = System.DBNull.Value
                End If
                If GetDate(TBL_選挙情報.Rows(i)("登録基準日")) <> Nothing Then
                    mdbDataRow.Item("登録基準日") = GetDate(TBL_選挙情報.Rows(i)("登録基準日"))
                Else
                    mdbDataRow.Item("登録基準日") = System.DBNull.Value
                End If
                ' Integer.MinValue is the "no value" result of GetInteger here, and it maps to
                ' DBNull.
                If GetInteger(TBL_選挙情報.Rows(i)("執行日満年齢")) <> Integer.MinValue Then
                    mdbDataRow.Item("執行日満年齢") = GetInteger(TBL_選挙情報.Rows(i)("執行日満年齢"))
                Else
                    mdbDataRow.Item("執行日満年齢") = System.DBNull.Value
                End If
                If GetString(TBL_選挙情報.Rows(i)("予備１"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("予備１") = GetString(TBL_選挙情報.Rows(i)("予備１"))
                Else
                    mdbDataRow.Item("予備１") = System.DBNull.Value
                End If
                If GetString(TBL_選挙情報.Rows(i)("予備２"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("予備２") = GetString(TBL_選挙情報.Rows(i)("予備２"))
                Else
                    mdbDataRow.Item("予備２") = System.DBNull.Value
                End If
                If GetString(TBL_選挙情報.Rows(i)("予備３"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("予備３") = GetString(TBL_選挙情報.Rows(i)("予備３"))
                Else
                    mdbDataRow.Item("予備３") = System.DBNull.Value
                End If

                ' UpdateTime and UpdateUser are copied from the source row, not set to the current
                ' time or user.
                If GetDate(TBL_選挙情報.Rows(i)("UpdateTime")) <> Nothing Then
                    mdbDataRow.Item("UpdateTime") = GetDate(TBL_選挙情報.Rows(i)("UpdateTime"))
                Else
                    mdbDataRow.Item("UpdateTime") = System.DBNull.Value
                End If
                If GetString(TBL_選挙情報.Rows(i)("UpdateUser"), "NULL") <> "NULL" Then
                    mdbDataRow.Item("UpdateUser") = GetString(TBL_選挙情報.Rows(i)("UpdateUser"))
                Else
                    mdbDataRow.Item("UpdateUser") = System.DBNull.Value
                End If

                ' Each added row is in Added state and becomes one insert when Update runs.
                mdbDataTable.Rows.Add(mdbDataRow)

            Next

            '----------------------

            'データセットを更新　 
            wRTN = mdbAdapter.Update(mdbDataSet, "選挙情報")

            ' Disposal happens only on success; the Catch path hands these objects to
            ' releaseExport instead.
            objOleDbCommand_B.Dispose()
            mdbCmdBuilder.Dispose()

            ' Empties the shared dataset's 選挙情報 table so the rows loaded here are not still there
            ' for a later call that fills it.
            mdbDataSet.Tables("選挙情報").Clear()

            '----------------------

        Catch ex As Exception

            ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", ex)
            ' If the Catch is entered before the builder or command is created, these variables
            ' are still Nothing when passed to releaseExport.
            releaseExport(objOleDbCommand_B, mdbCmdBuilder, "選挙情報")
            Return False

        End Try

        ' Reaching here means both the read and the mdb update finished without an exception.
        Return True

    End Function

End Class
