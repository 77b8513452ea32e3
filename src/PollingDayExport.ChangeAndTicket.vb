' Copies one polling day's elector change rows and admission ticket return rows from the
' application database into the tables of the same names in a separate MDB database through OleDb.
' Each export function first reads the day's rows with a date-range query on AppGlobal.DB. It then
' fills the class's shared dataset with the target table, appends one converted row per source
' row, and pushes them all with a single adapter Update. Both functions reuse the same adapter,
' dataset, table and row fields, so they must run one after the other, never at the same time.
' Option Compare Text makes the "NULL" string checks below case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class 上流連携_当日用分割処理

    ''' <summary>
    ''' Connection holder for the target MDB; its mConnection is bound to each select command the
    ''' export functions build.
    ''' </summary>
    Private mdbDatabase As clsOperateMDB
    ''' <summary>
    ''' Scratch row reused by both export functions; each loop pass points it at a fresh row of the
    ''' current target table before adding it.
    ''' </summary>
    Private mdbDataRow As DataRow

    ''' <summary>
    ''' Returns True when the day's elector change rows were written to the MDB. Returns False if
    ''' the source database is not ready, the read fails or the write fails; each failure shows an
    ''' error box first.
    ''' </summary>
    Private Function exportElectorChange( _
                                        ByVal wExeDate As Date, _
                                        ByVal wExeID As String _
                                        ) As Boolean
        If AppGlobal.DB Is Nothing Then Return False
        If AppGlobal.DB.IsCreated = False Then Return False

        Dim wSQL As String = ""
        Dim wTable As DataTable = Nothing

        ' The half-open range from wExeDate up to but excluding wExeDate plus one day selects one
        ' calendar day when wExeDate is at midnight. A time part in wExeDate shifts the whole
        ' 24-hour window by that time.
        wSQL = "SELECT * FROM [選挙人異動情報]"
        wSQL = wSQL & " WHERE  [執行日] >= " & GetSqlDateTimeValue(wExeDate)
        wSQL = wSQL & " AND    [執行日] <  " & GetSqlDateTimeValue(wExeDate.AddDays(1))
        wSQL = wSQL & "  ;"

        Try
            wTable = AppGlobal.DB.GetDataTable(wSQL)
        Catch ex As Exception
            ShowErrorBox( _
                        AppGlobal.User, _
                        "選挙人異動情報テーブルの情報取得中にエラーが発生しました。", _
                        ex, _
                        wSQL _
                        )

            If wTable Is Nothing = False Then
                wTable.Dispose()
                wTable = Nothing
            End If

            Return False
        End Try

        Dim RowsSetCmdBldr As OleDbCommandBuilder
        Dim RowsSetSelectCmd As OleDbCommand

        With wTable
            Dim strSQL As String

            Dim ir As Integer
            Dim wValue As Object

            Dim iRet As Integer

            Try
                ' The builder derives insert commands from the adapter's SelectCommand, so it must
                ' exist before Update and the select must name a single table.
                RowsSetCmdBldr = New OleDbCommandBuilder(mdbAdapter)

                strSQL = "SELECT * FROM 選挙人異動情報;"
                RowsSetSelectCmd = New OleDbCommand(strSQL, mdbDatabase.mConnection)
                mdbAdapter.SelectCommand = RowsSetSelectCmd

                ' Loading the whole target table gives mdbDataTable its column schema, which
                ' NewRow needs; the MDB rows loaded with it stay unchanged and are not resent.
                mdbAdapter.Fill(mdbDataSet, "選挙人異動情報")
                mdbDataTable = mdbDataSet.Tables("選挙人異動情報")

                For ir = 0 To .Rows.Count - 1
                    mdbDataRow = mdbDataTable.NewRow()

                    mdbDataRow("個人番号") = GetLong(.Rows(ir).Item("個人番号"))
                    mdbDataRow("名簿区分") = GetString(.Rows(ir).Item("名簿区分"))
                    mdbDataRow("執行日") = GetDate(.Rows(ir).Item("執行日"))

                    mdbDataRow("異動事由種別") = GetInteger(.Rows(ir).Item("異動事由種別"))
                    mdbDataRow("異動事由コード") = GetInteger(.Rows(ir).Item("異動事由コード"))

                    ' A result of Integer.MinValue is taken as no value and stored as DBNull
                    ' rather than as that number. The same pattern applies to the other optional
                    ' columns, using DateTime.MinValue for dates and the default "NULL" for
                    ' strings.
                    wValue = GetInteger(.Rows(ir).Item("異動届出日"))
                    If Not wValue = Integer.MinValue Then
                        mdbDataRow("異動届出日") = GetInteger(.Rows(ir).Item("異動届出日"))
                    Else
                        mdbDataRow("異動届出日") = DBNull.Value
                    End If

                    wValue = GetInteger(.Rows(ir).Item("異動日"))
                    If Not wValue = Integer.MinValue Then
                        mdbDataRow("異動日") = GetInteger(.Rows(ir).Item("異動日"))
                    Else
                        mdbDataRow("異動日") = DBNull.Value
                    End If

                    Dim wDate As DateTime = GetDate(.Rows(ir).Item("異動処理日"))
                    If Not wDate = DateTime.MinValue Then
                        mdbDataRow("異動処理日") = GetDate(.Rows(ir).Item("異動処理日"))
                    Else
                        mdbDataRow("異動処理日") = DBNull.Value
                    End If

                    mdbDataRow("異動修正区分") = GetInteger(.Rows(ir).Item("異動修正区分"))

                    wDate = GetDate(.Rows(ir).Item("UpdateTime"))
                    If Not wDate = DateTime.MinValue Then
                        mdbDataRow("UpdateTime") = GetDate(.Rows(ir).Item("UpdateTime"))
                    Else
                        mdbDataRow("UpdateTime") = DBNull.Value
                    End If

                    ' Because of Option Compare Text, a stored text of "null" in any letter case
                    ' also matches here and is written as DBNull.
                    wValue = GetString(.Rows(ir).Item("UpdateUser"), "NULL")
                    If Not wValue = "NULL" Then
                        mdbDataRow("UpdateUser") = GetString(.Rows(ir).Item("UpdateUser"))
                    Else
                        mdbDataRow("UpdateUser") = DBNull.Value
                    End If

                    mdbDataTable.Rows.Add(mdbDataRow)
                Next

                ' Only the rows appended in the loop are in the Added state, so Update sends just
                ' those as inserts. An empty source day adds nothing, and the function still
                ' returns True.
                iRet = mdbAdapter.Update(mdbDataSet, "選挙人異動情報")

                RowsSetSelectCmd.Dispose()
                RowsSetCmdBldr.Dispose()

                ' Clearing the cached table keeps the next Fill into this dataset table from
                ' stacking rows on top of this run's.
                mdbDataSet.Tables("選挙人異動情報").Clear()
            Catch ex As Exception
                ShowErrorBox( _
                        AppGlobal.User, _
                        "作成処理中にエラーが発生しました。", _
                        ex _
                        )
                ' Cleanup goes through releaseExport here instead of the Dispose calls above,
                ' because the exception may have skipped them.
                releaseExport(RowsSetSelectCmd, RowsSetCmdBldr, "選挙人異動情報")
                Return False
            End Try

        End With

        Return True
    End Function


    ''' <summary>
    ''' Same flow as exportElectorChange, applied to the ticket return table: one day's rows are
    ''' converted column by column, appended to the MDB table and sent with one Update.
    ''' </summary>
    Private Function exportTicketReturn( _
                                        ByVal wExeDate As Date, _
                                        ByVal wExeID As String _
                                        ) As Boolean
        If AppGlobal.DB Is Nothing Then Return False
        If AppGlobal.DB.IsCreated = False Then Return False

        Dim wSQL As String = ""
        Dim wTable As DataTable = Nothing

        ' Uses the same one-day window as the elector change query, so both tables are exported
        ' for the identical period.
        wSQL = "SELECT * FROM [入場券返送情報]"
        wSQL = wSQL & " WHERE  [執行日] >= " & GetSqlDateTimeValue(wExeDate)
        wSQL = wSQL & " AND    [執行日] <  " & GetSqlDateTimeValue(wExeDate.AddDays(1))

        wSQL = wSQL & "  ;"

        Try
            wTable = AppGlobal.DB.GetDataTable(wSQL)
        Catch ex As Exception
            ShowErrorBox( _
                        AppGlobal.User, _
                        "入場券返送情報テーブルの情報取得中にエラーが発生しました。", _
                        ex, _
                        wSQL _
                        )

            If wTable Is Nothing = False Then
                wTable.Dispose()
                wTable = Nothing
            End If

            Return False
        End Try

        Dim RowsSetCmdBldr As OleDbCommandBuilder
        Dim RowsSetSelectCmd As OleDbCommand

        With wTable
            Dim strSQL As String

            Dim ir As Integer
            Dim wValue As Object

            Dim iRet As Integer

            Try
                RowsSetCmdBldr = New OleDbCommandBuilder(mdbAdapter)

                strSQL = "SELECT * FROM 入場券返送情報;"
                RowsSetSelectCmd = New OleDbCommand(strSQL, mdbDatabase.mConnection)
                mdbAdapter.SelectCommand = RowsSetSelectCmd

                mdbAdapter.Fill(mdbDataSet, "入場券返送情報")
                mdbDataTable = mdbDataSet.Tables("入場券返送情報")

                For ir = 0 To .Rows.Count - 1
                    mdbDataRow = mdbDataTable.NewRow()

                    mdbDataRow("個人番号") = GetLong(.Rows(ir).Item("個人番号"))
                    mdbDataRow("名簿区分") = GetString(.Rows(ir).Item("名簿区分"))
                    mdbDataRow("執行日") = GetDate(.Rows(ir).Item("執行日"))

                    mdbDataRow("入場券返送理由") = GetString(.Rows(ir).Item("入場券返送理由"))

                    ' Each of the three ticket date columns and UpdateTime becomes DBNull when
                    ' GetDate yields DateTime.MinValue, so an empty date is not written as the
                    ' minimum date.
                    Dim wDate As Date = GetDate(.Rows(ir).Item("入場券返送日"))
                    If Not wDate = DateTime.MinValue Then
                        mdbDataRow("入場券返送日") = GetDate(.Rows(ir).Item("入場券返送日"))
                    Else
                        mdbDataRow("入場券返送日") = DBNull.Value
                    End If

                    Dim wDate2 As Date = GetDate(.Rows(ir).Item("問い合わせ日"))
                    If Not wDate2 = DateTime.MinValue Then
                        mdbDataRow("問い合わせ日") = GetDate(.Rows(ir).Item("問い合わせ日"))
                    Else
                        mdbDataRow("問い合わせ日") = DBNull.Value
                    End If

                    ' The return reason above is copied as is. The reissue reason, by contrast,
                    ' becomes DBNull when GetString falls back to the "NULL" default.
                    wValue = GetString(.Rows(ir).Item("入場券再発行理由"), "NULL")
                    If Not wValue = "NULL" Then
                        mdbDataRow("入場券再発行理由") = GetString(.Rows(ir).Item("入場券再発行理由"))
                    Else
                        mdbDataRow("入場券再発行理由") = DBNull.Value
                    End If

                    Dim wDate3 As Date = GetDate(.Rows(ir).Item("入場券再発行日"))
                    If Not wDate3 = DateTime.MinValue Then
                        mdbDataRow("入場券再発行日") = GetDate(.Rows(ir).Item("入場券再発行日"))
                    Else
                        mdbDataRow("入場券再発行日") = DBNull.Value
                    End If

                    Dim wDate4 As Date = GetDate(.Rows(ir).Item("UpdateTime"))
                    If Not wDate4 = DateTime.MinValue Then
                        mdbDataRow("UpdateTime") = GetDate(.Rows(ir).Item("UpdateTime"))
                    Else
                        mdbDataRow("UpdateTime") = DBNull.Value
                    End If

                    wValue = GetString(.Rows(ir).Item("UpdateUser"), "NULL")
                    If Not wValue = "NULL" Then
                        mdbDataRow("UpdateUser") = GetString(.Rows(ir).Item("UpdateUser"))
                    Else
                        mdbDataRow("UpdateUser") = DBNull.Value
                    End If

                    mdbDataTable.Rows.Add(mdbDataRow)
                Next

                ' The appended rows go out as inserts; an error on any row lands in the catch
                ' below, and the function returns False.
                iRet = mdbAdapter.Update(mdbDataSet, "入場券返送情報")

                RowsSetSelectCmd.Dispose()
                RowsSetCmdBldr.Dispose()

                mdbDataSet.Tables("入場券返送情報").Clear()
            Catch ex As Exception
                ShowErrorBox( _
                        AppGlobal.User, _
                        "作成処理中にエラーが発生しました。", _
                        ex _
                        )
                releaseExport(RowsSetSelectCmd, RowsSetCmdBldr, "入場券返送情報")
                Return False
            End Try


        End With

        Return True
    End Function

End Class
