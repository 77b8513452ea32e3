' Copies every row of the KEN_add and KEN_add2 tables from the main database (AppGlobal.DB) into
' same-named tables in an MDB file. Each function reads the source rows into a DataTable, fills
' the shared mdbDataSet from the MDB through mdbAdapter, appends converted rows, and then calls
' Update to insert them. Both functions share the instance fields mdbAdapter, mdbDataSet,
' mdbDataTable and mdbDataRow, so they must run one after the other, never interleaved. Option
' Compare Text makes every string comparison here case-insensitive, including the NULL-text
' checks.
Option Compare Text

Partial Public Class 上流連携_当日用分割処理

#Region "KEN データ"

#Region "KEN_add・KEN_add2 MDB出力モジュール"

  'KEN_add出力処理
  Private Function exportKEN_add(ByVal wExeDate As Date, ByVal wExeID As String) As Boolean

    ' Returns False before reading or writing anything when the global database is missing or not
    ' created, which is the same result as a failure.
    If AppGlobal.DB Is Nothing Then Return False
    If AppGlobal.DB.IsCreated = False Then Return False

    Dim sql_Select As String
    Dim sql_SelectMDB As String
    Dim count As Integer
    Dim wTable As DataTable = Nothing

    ' Takes every source row with no filter or ordering, and each one is appended to the MDB.
    sql_Select = "SELECT * FROM [KEN_add]"
    sql_Select &= "  ;"

    Try
      wTable = AppGlobal.DB.GetDataTable(sql_Select)
    Catch ex As Exception
      ' On a read failure the error box includes the SQL, and the MDB is left untouched.
      ShowErrorBox(AppGlobal.User, "KEN_addテーブルの情報取得中にエラーが発生しました。", ex, sql_Select)
      If wTable IsNot Nothing Then wTable.Dispose()
      wTable = Nothing
      Return False
    End Try

    'SELECT文のSQL文を設定する
    sql_SelectMDB = "SELECT * FROM KEN_add;"

    ' These are declared outside the Try so the Catch can pass them to releaseExport, as Nothing
    ' if they were never created.
    Dim cb As System.Data.OleDb.OleDbCommandBuilder = Nothing
    Dim command As System.Data.OleDb.OleDbCommand = Nothing
    Try

      'OleDbCommandBuilder取得
      cb = New System.Data.OleDb.OleDbCommandBuilder(Me.mdbAdapter)

      'OleDbCommand取得
      command = New System.Data.OleDb.OleDbCommand(sql_SelectMDB, mdbDatabase.mConnection)

      'SelectCommand取得
      Me.mdbAdapter.SelectCommand = command

      'DataSetにデータセット	
      Me.mdbAdapter.Fill(Me.mdbDataSet, "KEN_add")

      'DataTableの取得
      Me.mdbDataTable = Me.mdbDataSet.Tables("KEN_add")

      ' Fill must run first so that mdbDataTable has the MDB column schema that NewRow uses. Rows
      ' loaded by Fill are Unchanged, so Update inserts only the rows added below. An empty source
      ' means no iterations, and the function returns True.
      For index As Integer = 0 To wTable.Rows.Count - 1

        'DataRowの生成
        Me.mdbDataRow = Me.mdbDataTable.NewRow()

        ' ID and f1 are copied through GetInteger with no no-value check.
        Me.mdbDataRow("ID") = GetInteger(wTable.Rows(index)("ID"))
        Me.mdbDataRow("f1") = GetInteger(wTable.Rows(index)("f1"))
        Me.mdbDataRow("f2") = GetString(wTable.Rows(index)("f2"))
        Me.mdbDataRow("f3") = GetString(wTable.Rows(index)("f3"))
        Me.mdbDataRow("f4") = GetString(wTable.Rows(index)("f4"))
        Me.mdbDataRow("f5") = GetString(wTable.Rows(index)("f5"))
        ' The comparison ignores case, so NULL, null or Null becomes DBNull, and any other text is
        ' copied as is. f9 follows the same rule.
        If GetString(wTable.Rows(index)("f6"), "NULL") <> "NULL" Then
          Me.mdbDataRow("f6") = GetString(wTable.Rows(index)("f6"))
        Else
          Me.mdbDataRow("f6") = DBNull.Value
        End If

        Me.mdbDataRow("f7") = GetString(wTable.Rows(index)("f7"))
        Me.mdbDataRow("f8") = GetString(wTable.Rows(index)("f8"))
        If GetString(wTable.Rows(index)("f9"), "NULL") <> "NULL" Then
          Me.mdbDataRow("f9") = GetString(wTable.Rows(index)("f9"))
        Else
          Me.mdbDataRow("f9") = DBNull.Value
        End If

        ' Integer.MinValue marks no value. For example, 5 is stored as 5 and Integer.MinValue as
        ' DBNull. f11 to f15 follow the same rule.
        If GetInteger(wTable.Rows(index)("f10")) <> Integer.MinValue Then
          Me.mdbDataRow("f10") = GetInteger(wTable.Rows(index)("f10"))
        Else
          Me.mdbDataRow("f10") = DBNull.Value
        End If

        If GetInteger(wTable.Rows(index)("f11")) <> Integer.MinValue Then
          Me.mdbDataRow("f11") = GetInteger(wTable.Rows(index)("f11"))
        Else
          Me.mdbDataRow("f11") = DBNull.Value
        End If

        If GetInteger(wTable.Rows(index)("f12")) <> Integer.MinValue Then
          Me.mdbDataRow("f12") = GetInteger(wTable.Rows(index)("f12"))
        Else
          Me.mdbDataRow("f12") = DBNull.Value
        End If

        If GetInteger(wTable.Rows(index)("f13")) <> Integer.MinValue Then
          Me.mdbDataRow("f13") = GetInteger(wTable.Rows(index)("f13"))
        Else
          Me.mdbDataRow("f13") = DBNull.Value
        End If

        If GetInteger(wTable.Rows(index)("f14")) <> Integer.MinValue Then
          Me.mdbDataRow("f14") = GetInteger(wTable.Rows(index)("f14"))
        Else
          Me.mdbDataRow("f14") = DBNull.Value
        End If

        If GetInteger(wTable.Rows(index)("f15")) <> Integer.MinValue Then
          Me.mdbDataRow("f15") = GetInteger(wTable.Rows(index)("f15"))
        Else
          Me.mdbDataRow("f15") = DBNull.Value
        End If

        ' The row enters the Added state, and the builder's generated INSERT writes it during
        ' Update.
        Me.mdbDataTable.Rows.Add(Me.mdbDataRow)

      Next

      '更新処理	
      count = mdbAdapter.Update(mdbDataSet, "KEN_add")

      'クローズ処理
      command.Dispose()
      ' After disposal, the shared KEN_add table is cleared so a later Fill into mdbDataSet does
      ' not keep these rows.
      cb.Dispose()

      '後処理
      mdbDataSet.Tables("KEN_add").Clear()

    Catch ex As Exception
      ' Failures in Fill, row building or Update all land here, and releaseExport receives the
      ' command, the builder and the table name.
      ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", ex)
      releaseExport(command, cb, "KEN_add")
      Return False
    End Try


    ' True is reached only after Update and the cleanup have completed.
    Return True

  End Function

  'KEN_add2出力処理
  Private Function exportKEN_add2(ByVal wExeDate As Date, ByVal wExeID As String) As Boolean

    ' Same precondition as exportKEN_add: with no created database, the function returns False
    ' without touching the MDB.
    If AppGlobal.DB Is Nothing Then Return False
    If AppGlobal.DB.IsCreated = False Then Return False

    Dim sql_Select As String
    Dim sql_SelectMDB As String
    Dim count As Integer
    Dim wTable As DataTable = Nothing

    sql_Select = "SELECT * FROM [KEN_add2]"
    sql_Select &= "  ;"

    Try
      wTable = AppGlobal.DB.GetDataTable(sql_Select)
    Catch ex As Exception
      ' A read failure stops the function before the MDB adapter is used.
      ShowErrorBox(AppGlobal.User, "KEN_add2テーブルの情報取得中にエラーが発生しました。", ex, sql_Select)
      If wTable IsNot Nothing Then wTable.Dispose()
      wTable = Nothing
      Return False
    End Try

    'SELECT文のSQL文を設定する
    sql_SelectMDB = "SELECT * FROM KEN_add2;"

    Dim cb As System.Data.OleDb.OleDbCommandBuilder = Nothing
    Dim command As System.Data.OleDb.OleDbCommand = Nothing
    Try

      'OleDbCommandBuilder取得
      cb = New System.Data.OleDb.OleDbCommandBuilder(Me.mdbAdapter)

      'OleDbCommand取得
      command = New System.Data.OleDb.OleDbCommand(sql_SelectMDB, mdbDatabase.mConnection)

      'SelectCommand取得
      Me.mdbAdapter.SelectCommand = command

      'DataSetにデータセット	
      Me.mdbAdapter.Fill(Me.mdbDataSet, "KEN_add2")

      'DataTableの取得
      Me.mdbDataTable = Me.mdbDataSet.Tables("KEN_add2")

      ' The same Fill-then-append order applies, and these rows also go in as inserts.
      For index As Integer = 0 To wTable.Rows.Count - 1

        'DataRowの生成
        Me.mdbDataRow = Me.mdbDataTable.NewRow()

        ' h1 is always copied as text. h2 to h7 become DBNull when their text equals NULL in any
        ' letter case.
        Me.mdbDataRow("h1") = GetString(wTable.Rows(index)("h1"))
        If GetString(wTable.Rows(index)("h2"), "NULL") <> "NULL" Then
          Me.mdbDataRow("h2") = GetString(wTable.Rows(index)("h2"))
        Else
          Me.mdbDataRow("h2") = DBNull.Value
        End If

        If GetString(wTable.Rows(index)("h3"), "NULL") <> "NULL" Then
          Me.mdbDataRow("h3") = GetString(wTable.Rows(index)("h3"))
        Else
          Me.mdbDataRow("h3") = DBNull.Value
        End If

        If GetString(wTable.Rows(index)("h4"), "NULL") <> "NULL" Then
          Me.mdbDataRow("h4") = GetString(wTable.Rows(index)("h4"))
        Else
          Me.mdbDataRow("h4") = DBNull.Value
        End If

        If GetString(wTable.Rows(index)("h5"), "NULL") <> "NULL" Then
          Me.mdbDataRow("h5") = GetString(wTable.Rows(index)("h5"))
        Else
          Me.mdbDataRow("h5") = DBNull.Value
        End If

        If GetString(wTable.Rows(index)("h6"), "NULL") <> "NULL" Then
          Me.mdbDataRow("h6") = GetString(wTable.Rows(index)("h6"))
        Else
          Me.mdbDataRow("h6") = DBNull.Value
        End If

        If GetString(wTable.Rows(index)("h7"), "NULL") <> "NULL" Then
          Me.mdbDataRow("h7") = GetString(wTable.Rows(index)("h7"))
        Else
          Me.mdbDataRow("h7") = DBNull.Value
        End If

        ' Adding the row puts it in the Added state so Update inserts it.
        Me.mdbDataTable.Rows.Add(Me.mdbDataRow)

      Next

      '更新処理	
      count = mdbAdapter.Update(mdbDataSet, "KEN_add2")

      'クローズ処理
      command.Dispose()
      ' The KEN_add2 table is cleared next so the shared data set does not keep the inserted rows.
      cb.Dispose()

      '後処理
      mdbDataSet.Tables("KEN_add2").Clear()

    Catch ex As Exception
      ' releaseExport receives the KEN_add2 name so that table's state can be handled.
      ShowErrorBox(AppGlobal.User, "作成処理中にエラーが発生しました。", ex)
      releaseExport(command, cb, "KEN_add2")
      Return False
    End Try


    ' Success is reported only after the insert and cleanup have run.
    Return True

  End Function

#End Region

#End Region

End Class
