' Saves settings rows into two tables, 汎用マスタ and SENCOM, inside serializable transactions, and
' retries the whole save when an update step asks for it. ActionSave opens the connection and
' binds one transaction to each command. It then runs a list of update delegates in order: a False
' result rolls everything back, waits half a second and starts again with a higher retry count,
' while an exception ends the loop with a rollback. UpdateTableG and UpdateTableS are such
' delegates; they compare an after-table with a before-table and run INSERT, UPDATE or DELETE text
' built by getSqlText through ExecuteSql. Helper methods turn DataRow cells into .NET values and
' SQL literals, and mDbKind, set by ActionSave before any delegate runs, decides whether string
' literals get the N prefix.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Globalization

''' <summary>
''' Every member is Protected or Private, so this logic is reachable only from this class and
''' classes derived from it.
''' </summary>
Public Class SettingBasis

    '設定情報の更新処理に使用します。
    Protected Delegate Function SetPropatyCall(ByRef strComputerName As String, ByRef dbCommand() As DbCommand, ByRef intRetryCount As Integer) As Boolean
    ''' <summary>
    ''' ActionSave casts each list item to one of these two delegate types. A delegate returns False
    ''' to ask for a rollback and retry, and intRetryCount tells it how many attempts have already
    ''' failed.
    ''' </summary>
    Protected Delegate Function UpdateTableCall(ByRef dbCommand() As DbCommand, ByRef intRetryCount As Integer, ByRef datUpdate As DataTable, ByRef datBefore As DataTable) As Boolean

    '使用しているデータベースの種別
    Protected mDbKind As DatabaseKind = DatabaseKind.None

    '******************************************************************************
    '機能      : 設定情報を保存します。
    '          : 同時に保存処理を実行する場合は、スレッドセーフになっている必要があります。
    '引数      : dbOperate(IO) - データベースの接続用のインスタンス
    '          : lstCall(I)    - 更新処理を行うメソッドを保持します。
    '          : datUpdate(I)  - 設定情報（更新後）
    '          : datBefore(I)  - 設定情報（更新前）
    '戻り値    : Exceptionオブジェクト
    '機能説明  : 
    '備考      : 
    '******************************************************************************
    Protected Overloads Function ActionSave(ByRef dbOperate As Database _
                                          , ByRef lstCall As ArrayList _
                                          , ByRef datUpdate As DataTable _
                                          , ByRef datBefore As DataTable) As MessageDialogErrorException
        '機能説明 : 自身オーバーロードメソッドを呼び出します。
        '備考     : なし
        Return ActionSave(dbOperate, String.Empty, lstCall, datUpdate, datBefore)
    End Function

    ''' <summary>
    ''' Returns Nothing on success and an error object otherwise; exceptions raised while updating
    ''' are caught and returned, never thrown. The connection is closed and all commands and
    ''' transactions are disposed on every path that gets past the two precondition checks.
    ''' </summary>
    Protected Overloads Function ActionSave(ByRef dbOperate As Database _
                                          , ByRef strComputerName As String _
                                          , ByRef lstCall As ArrayList _
                                          , ByRef datUpdate As DataTable _
                                          , ByRef datBefore As DataTable) As MessageDialogErrorException
        '戻り値 : Exceptionオブジェクト
        '       : トランザクション中のデータベース接続用インスタンス
        '       : トランザクションおよびインスタンスの解放処理
        '機能説明 : 更新データをデータベースに設定します。
        '         : 更新対象が重複に参照している場合は再実行を行います。

        If dbOperate Is Nothing Then
            ' Precondition failures come back as return values before any connection is opened, so
            ' nothing needs cleaning up.
            Return New ExceptionCommon("データベース接続用クラスが準備されていません。")
        End If
        If Not dbOperate.IsCreated Then
            Return New ExceptionCommon("データベース接続が行われていません。")
        End If
        ' getSqlText reads mDbKind when the delegates build their SQL, so it must be set before
        ' the update loop.
        Me.mDbKind = dbOperate.Kind
        Dim objException As MessageDialogErrorException = Nothing
        Dim dbTransactions() As DbTransaction = Nothing
        Dim dbCommand() As DbCommand = Nothing
        ' If either table is missing, the list items are treated as SetPropatyCall; only when both
        ' tables are given are they invoked as UpdateTableCall.
        Dim isSetPropaty As Boolean = datUpdate Is Nothing Or datBefore Is Nothing
        Try
            Dim tryCount As Integer = 0
            Dim blnSucceeded As Boolean = False
            ' The loop ends only when every delegate in one pass returns True, or when an
            ' exception escapes to the Catch blocks below.
            While blnSucceeded = False

                '接続（トランザクション）
                dbOperate.OpenConnection(False)
                ' Serializable isolation keeps the rows read and written by the delegates stable
                ' until the final commit or rollback.
                dbTransactions = dbOperate.GetDataTransaction(IsolationLevel.Serializable)
                dbCommand = dbOperate.GetDataCommand
                ' Commands and transactions are paired by index, so GetDataCommand must return at
                ' least as many commands as there are transactions.
                For ii As Integer = 0 To dbTransactions.Length - 1
                    dbCommand(ii).Transaction = dbTransactions(ii)
                Next ii

                '更新処理
                For ii As Integer = 0 To lstCall.Count - 1
                    If isSetPropaty Then
                        ' Each delegate receives the same command array, so all of its statements
                        ' run in the same transactions.
                        blnSucceeded = DirectCast(lstCall.Item(ii), SetPropatyCall).Invoke(strComputerName, dbCommand, tryCount)
                    Else
                        blnSucceeded = DirectCast(lstCall.Item(ii), UpdateTableCall).Invoke(dbCommand, tryCount, datUpdate, datBefore)
                    End If
                    ' The first failing delegate stops the pass; later delegates are not called on
                    ' this attempt.
                    If Not blnSucceeded Then
                        Exit For
                    End If
                Next ii

                ' A False result is a retry request. Everything done in this pass is rolled back
                ' and released so the next pass starts with a fresh connection and transactions.
                If Not blnSucceeded Then
                    'ロールバック処理
                    For ii As Integer = 0 To dbTransactions.Length - 1
                        dbTransactions(ii).Rollback()
                    Next ii

                    '切断（トランザクション）
                    dbOperate.CloseConnection(False)

                    'インスタンス破棄・解放
                    For ii As Integer = 0 To dbCommand.Length - 1
                        dbCommand(ii).Dispose()
                        dbCommand(ii) = Nothing
                    Next ii
                    ' Setting the arrays to Nothing stops the commit and cleanup code after the
                    ' loop from touching objects that are already disposed if the next attempt
                    ' fails before it reassigns them.
                    dbCommand = Nothing
                    For ii As Integer = 0 To dbTransactions.Length - 1
                        dbTransactions(ii).Dispose()
                        dbTransactions(ii) = Nothing
                    Next ii
                    dbTransactions = Nothing

                    ' tryCount is passed into the delegates. With ExecuteSql, a lock-type error
                    ' returns False while the count is 0, 1 or 2, so the pass is retried; on the
                    ' fourth attempt the count is 3 and the same error is thrown instead.
                    tryCount += 1
                    System.Threading.Thread.Sleep(500)
                End If
            End While
        Catch expUpd As ExceptionDbUpdate
            ' ExceptionDbUpdate raised by ExecuteSql or the UpdateTable methods keeps its message;
            ' any other exception is wrapped.
            objException = expUpd
        Catch exp As Exception
            objException = New ExceptionDbUpdate(exp.Message, exp)
        End Try
        'コミット処理
        Try
            ' Transactions are still open only when the loop ended through success or an
            ' exception. They are committed only if no error was recorded; otherwise they are
            ' rolled back.
            If Not dbTransactions Is Nothing Then
                For ii As Integer = 0 To dbTransactions.Length - 1
                    If objException Is Nothing Then
                        dbTransactions(ii).Commit()
                    Else
                        dbTransactions(ii).Rollback()
                    End If
                Next ii
            End If
        Catch exp As Exception
            ' A failure during commit or rollback replaces any earlier error with a connection
            ' error.
            objException = New ExceptionDbConnect(exp.Message, exp)
        End Try

        '切断（トランザクション）
        If dbOperate.IsOpened Then
            ' IsOpened is checked because a failed pass may already have closed the connection
            ' before an exception occurred.
            dbOperate.CloseConnection(False)
        End If

        'インスタンス破棄・解放
        If Not dbCommand Is Nothing Then
            For ii As Integer = 0 To dbCommand.Length - 1
                dbCommand(ii).Dispose()
                dbCommand(ii) = Nothing
            Next ii
            dbCommand = Nothing
        End If
        If Not dbTransactions Is Nothing Then
            For ii As Integer = 0 To dbTransactions.Length - 1
                dbTransactions(ii).Dispose()
                dbTransactions(ii) = Nothing
            Next ii
            dbTransactions = Nothing
        End If
        ' Nothing means every delegate succeeded and every transaction committed.
        Return objException
    End Function

    ''' <summary>
    ''' Wraps a single table delegate in a one-item list so it runs through ActionSave with both
    ''' tables supplied, which makes ActionSave invoke it as UpdateTableCall.
    ''' </summary>
    Protected Overloads Function ActionSaveTable(ByRef dbOperate As Database _
                                               , ByRef callUpdateTable As UpdateTableCall _
                                               , ByRef datUpdate As DataTable _
                                               , ByRef datBefore As DataTable) As MessageDialogErrorException
        '******************************************************************************
        '戻り値    : Exceptionオブジェクト
        '機能      : 設定情報を保存します。
        '          : 同時に保存処理を実行する場合は、スレッドセーフになっている必要があります。
        '引数      : dbOperate(IO)     - データベースの接続用のインスタンス
        '          : callUpdateTable(I)- 更新処理を行うメソッドを保持します。
        '          : datUpdate(I)      - 設定情報（更新後）
        '          : datBefore(I)      - 設定情報（更新前）
        '戻り値    : Exceptionオブジェクト
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        Dim lstSetCall As New ArrayList
        lstSetCall.Add(callUpdateTable)
        ' Passing non-Nothing tables is what selects the UpdateTableCall branch in ActionSave.
        Dim objException As MessageDialogErrorException = ActionSave(dbOperate, lstSetCall, datUpdate, datBefore)
        lstSetCall.Clear()
        lstSetCall = Nothing
        Return objException
    End Function

    ''' <summary>
    ''' Passes Nothing for both tables, which makes ActionSave treat the list items as
    ''' SetPropatyCall and give them an empty computer name.
    ''' </summary>
    Protected Overloads Function ActionSavePropaty(ByRef dbOperate As Database _
                                                 , ByRef lstSetPropaty As ArrayList) As MessageDialogErrorException
        '******************************************************************************
        '戻り値    : Exceptionオブジェクト
        '機能      : 設定情報を保存します。
        '          : 同時に保存処理を実行する場合は、スレッドセーフになっている必要があります。
        '引数      : dbOperate(IO)     - データベースの接続用のインスタンス
        '          : lstSetPropaty(I)  - 更新処理を行うメソッドを保持します。
        '戻り値    : Exceptionオブジェクト
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        Return ActionSave(dbOperate, lstSetPropaty, Nothing, Nothing)
    End Function
    ''' <summary>
    ''' Like the overload above, but the given computer name is passed to every SetPropatyCall
    ''' delegate.
    ''' </summary>
    Protected Overloads Function ActionSavePropaty(ByRef dbOperate As Database _
                                                 , ByRef strComputerName As String _
                                                 , ByRef lstSetPropaty As ArrayList) As MessageDialogErrorException
        '******************************************************************************
        '戻り値    : Exceptionオブジェクト
        '機能      : 設定情報を保存します。
        '          : 同時に保存処理を実行する場合は、スレッドセーフになっている必要があります。
        '引数      : dbOperate(IO)      - データベースの接続用のインスタンス
        '          : strComputerName(I) - 対象のコンピューター名
        '          : lstSetPropaty(I)   - 更新処理を行うメソッドを保持します。
        '戻り値    : Exceptionオブジェクト
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        Return ActionSave(dbOperate, strComputerName, lstSetPropaty, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Runs one statement on every command and returns True on success. It returns False without
    ''' throwing only for the two retryable OLE DB error codes while intRetryCount is below 3; every
    ''' other failure is thrown as ExceptionDbUpdate, which ends ActionSave's retry loop.
    ''' </summary>
    Protected Function ExecuteSql(ByRef dbCommand() As DbCommand _
                                , ByRef intRetryCount As Integer _
                                , ByRef strUpdate As String _
                                , ByRef strInsert As String _
                                , ByRef strDelete As String) As Boolean
        '******************************************************************************
        '戻り値    : Boolean(True:成功,False:失敗）
        '機能      : SQL文を実行する。
        '          : 更新した行が０件だった場合エラーが発生します
        '引数      : dbCommand()   - 
        '          : intRetryCount - 再試行回数
        '          : strSql        - 実行するSQL文
        '戻り値    : 実行結果
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        Dim blnSucceeded As Boolean = True
        Dim expDb As ExceptionDbUpdate = Nothing

        Dim strSql As String = String.Empty
        Try
            ' DELETE takes priority over UPDATE, and UPDATE over INSERT. Callers pass an UPDATE
            ' together with an INSERT to get an update-or-insert.
            If Not String.IsNullOrEmpty(strDelete) Then
                strSql = strDelete
            ElseIf Not String.IsNullOrEmpty(strUpdate) Then
                strSql = strUpdate
            Else
                strSql = strInsert
            End If
            Dim rowCount As Integer
            Dim blnCheckRowCount As Boolean
            ' The same statement runs once per command, so every paired transaction receives the
            ' same change.
            For ii As Integer = 0 To dbCommand.Length - 1
                rowCount = AppGlobal.DB.ExecuteCommandSql(dbCommand(ii), strSql)
                ' Update-or-insert: if the UPDATE matched no row and an INSERT was supplied, the
                ' INSERT runs on the same command and its row count is checked instead.
                If rowCount = 0 And strSql.Equals(strUpdate) And Not String.IsNullOrEmpty(strInsert) Then
                    strSql = strInsert
                    rowCount = AppGlobal.DB.ExecuteCommandSql(dbCommand(ii), strSql)
                End If

                blnCheckRowCount = False
                ' An INSERT or UPDATE must affect exactly one row. If only one of the two
                ' statements was supplied, a miss is reported as a change made by another user;
                ' for an update-or-insert pair it is reported as a general failure.
                If Not strSql.Equals(strDelete) And rowCount <> 1 Then
                    blnSucceeded = False
                    blnCheckRowCount = String.IsNullOrEmpty(strUpdate) Or String.IsNullOrEmpty(strInsert)
                End If
                ' A DELETE fails only when it removes nothing, for example when its UpdateUser
                ' condition no longer matches, and that is reported as a change made by another
                ' user.
                If strSql.Equals(strDelete) And rowCount = 0 Then
                    blnSucceeded = False
                    blnCheckRowCount = True
                End If
                ' Every row-count failure sets expDb, so it is thrown below rather than returned
                ' as False.
                If Not blnSucceeded Then
                    If blnCheckRowCount Then
                        expDb = New ExceptionDbUpdate("更新しようとしている設定が他のユーザーにより変更されている可能性があります。↓" & My.Resources.Title & "の再起動を行って状態を確認してください。", Nothing, strSql)
                    Else
                        expDb = New ExceptionDbUpdate("設定を更新できませんでした。", Nothing, strSql)
                    End If
                    Exit For
                End If
            Next ii
        Catch expOle As OleDbException
            ' Only the native error code of the first OLE DB error decides how the failure is
            ' handled.
            Select Case expOle.Errors(0).NativeError
                Case -544083682, -67306500
                    ' Below three attempts, blnSucceeded is set to False without an exception, so
                    ' ActionSave rolls back, waits and tries again.
                    If intRetryCount < 3 Then
                        blnSucceeded = False
                    Else
                        expDb = New ExceptionDbUpdate("他の端末がデータにアクセス中です。↓しばらく待ってから再度実行してください。", expOle, strSql)
                        blnSucceeded = False
                    End If
                Case -105121349
                    expDb = New ExceptionDbUpdate("更新しようとしている設定が変更されている可能性があります。↓" & My.Resources.Title & "の再起動を行って状態を確認してください。", expOle, strSql)
                    blnSucceeded = False
                Case Else
                    expDb = New ExceptionDbUpdate(expOle.Message, expOle, strSql)
                    blnSucceeded = False
            End Select
        Catch expMsg As MessageDialogErrorException
            expDb = New ExceptionDbUpdate(expMsg.Message, expMsg, strSql)
            blnSucceeded = False
        Catch exp As Exception
            expDb = New ExceptionDbUpdate(exp.Message, exp, strSql)
            blnSucceeded = False
        End Try
        ' Throwing after the Try block means that exceptions created in the handlers are not
        ' caught by the Catch clauses above.
        If Not expDb Is Nothing Then
            Throw expDb
        End If
        Return blnSucceeded
    End Function

    ''' <summary>
    ''' Reads a colour stored as an integer from 0 to 16777215 and returns it as an opaque colour.
    ''' DBNull, unparsable text and out-of-range numbers give Color.Empty, which GetSqlColorValue
    ''' writes back as NULL.
    ''' </summary>
    Protected Function GetColor(ByRef objValue As Object) As Drawing.Color
        '******************************************************************************
        '戻り値    : 色
        '機能      : オブジェクトを色に変換します。
        '引数      : objValue(I) - オブジェクト
        '戻り値    : 変換した色
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        If IsDBNull(objValue) Then
            Return System.Drawing.Color.Empty
        Else
            Dim intValue As Integer = Integer.MinValue
            ' AppGlobal.Format, when it is set, replaces the standard integer parser.
            If AppGlobal.Format Is Nothing Then
                If Not Integer.TryParse(objValue.ToString, intValue) Then
                    Return Drawing.Color.Empty
                End If
            Else
                If Not AppGlobal.Format.TryParseInteger(objValue.ToString, intValue) Then
                    Return Drawing.Color.Empty
                End If
            End If
            If intValue >= 0 And intValue <= 16777215 Then
                ' Subtracting 16777216 sets the alpha byte to 255. For example, 255 becomes
                ' -16776961, which is ARGB FF0000FF, opaque blue.
                Return System.Drawing.Color.FromArgb(intValue - 16777216)
            Else
                Return Drawing.Color.Empty
            End If
        End If
    End Function

    ''' <summary>
    ''' Nothing, DBNull and values that CDate cannot convert all give DateTime.MinValue, which
    ''' GetSqlDateValue turns into NULL.
    ''' </summary>
    Protected Function GetDate(ByRef objValue As Object) As Date
        '******************************************************************************
        '戻り値    : 日付
        '機能      : オブジェクトを日付に変換します。
        '引数      : objValue(I) - 値
        '戻り値    : 変換した値(変換出来ない場合は、範囲内の最小値)
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        If objValue Is Nothing Then
            Return DateTime.MinValue
        Else
            If IsDBNull(objValue) Then
                Return DateTime.MinValue
            Else
                Try
                    Return CDate(objValue)
                Catch excpt As Exception
                    Return DateTime.MinValue
                End Try
            End If
        End If
    End Function

    ''' <summary>
    ''' Relative paths are resolved against the application's startup folder, not the current
    ''' directory.
    ''' </summary>
    Protected Function GetFullPath(ByRef strCheckPath As String) As String
        '***************************************************************************
        '機能説明  : パスをフルパスに変換します
        '***************************************************************************
        If System.IO.Path.IsPathRooted(strCheckPath) Then
            Return strCheckPath
        Else
            Return System.IO.Path.Combine(Application.StartupPath, strCheckPath)
        End If
    End Function

    ''' <summary>
    ''' Integer.MinValue is returned when the value cannot be converted.
    ''' </summary>
    Protected Overloads Function GetInteger(ByRef objValue As Object) As Integer
        '******************************************************************************
        '戻り値    : 値
        '機能      : オブジェクトを整数に変換します。
        '引数      : objValue(I) - 値
        '戻り値    : 変換した値
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        Return GetInteger(objValue, Integer.MinValue)
    End Function

    ''' <summary>
    ''' DBNull and unparsable values give intErrorValue.
    ''' </summary>
    Protected Overloads Function GetInteger(ByRef objValue As Object _
                                          , ByRef intErrorValue As Integer) As Integer
        '******************************************************************************
        '戻り値    : 値
        '機能      : オブジェクトを整数に変換します。
        '引数      : objValue(I)      - 値
        '          : intErrorValue(I) - 変換に失敗した場合の戻り値
        '戻り値    : 変換した値
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        If IsDBNull(objValue) Then
            Return intErrorValue
        Else
            Dim intValue As Integer = intErrorValue
            If AppGlobal.Format Is Nothing Then
                If Not Integer.TryParse(objValue.ToString, intValue) Then
                    ' Integer.TryParse writes 0 to its output when it fails, so the error value
                    ' has to be assigned again here.
                    intValue = intErrorValue
                End If
            Else
                If Not AppGlobal.Format.TryParseInteger(objValue.ToString, intValue) Then
                    intValue = intErrorValue
                End If
            End If
            Return intValue
        End If

    End Function

    ''' <summary>
    ''' Reverses GetColor. Color.Empty becomes the literal NULL.
    ''' </summary>
    Protected Function GetSqlColorValue(ByRef objColor As Drawing.Color) As String
        '******************************************************************************
        '戻り値    : SQLに記述する色情報
        '機能      : 色を数値に変換し、SQLに記述する文字列として返します。
        '引数      : objColor(I) - 色
        '戻り値    : SQL
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        If objColor.Equals(Drawing.Color.Empty) Then
            Return "NULL"
        Else
            ' Adding 16777216 removes the opaque alpha byte. For example, blue's ToArgb of
            ' -16776961 becomes 255, which GetColor reads back as the same colour.
            Return (objColor.ToArgb() + 16777216).ToString
        End If

    End Function
    ''' <summary>
    ''' DateTime.MinValue works as the "no date" marker from GetDate and becomes NULL; any other
    ''' value is formatted by AppGlobal.DB, which is given isOnlyTime.
    ''' </summary>
    Protected Function GetSqlDateValue(ByVal datValue As Date, ByRef isOnlyTime As Boolean) As String
        '******************************************************************************
        '戻り値    : SQLに記述する値
        '機能      : ＳＱＬ文字列に変換します。
        '引数      : datValue(I)    - 変換する値
        '          : isOnlyTime(I)  - 時刻のみ変換する
        '戻り値    : SQL
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        If datValue.Equals(DateTime.MinValue) Then
            Return "NULL"
        End If
        Return AppGlobal.DB.GetSqlTimeValue(datValue, isOnlyTime)
    End Function

    ''' <summary>
    ''' Nothing becomes the unquoted keyword NULL, while an empty string becomes the literal ''.
    ''' </summary>
    Protected Function GetSqlStringValue(ByVal strWord As String) As String
        '******************************************************************************
        '戻り値    : SQLに記述する文字列
        '機能      : 文字列をＳＱＬ文字列に変換する。
        '引数      : strWord(I) - 値
        '戻り値    : SQL
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        If strWord Is Nothing Then
            'NULLの場合は文字列NULLを設定
            Return "NULL"
        Else
            ' Single quotes are doubled so the text stays inside one literal; for example, O'Brien
            ' becomes 'O''Brien'.
            strWord = strWord.Replace("'", "''")
            Return "'" & strWord & "'"
        End If
    End Function

    ''' <summary>
    ''' No fields are passed, so getSqlText builds a DELETE. If strWheres is empty, getSqlText
    ''' matches none of its cases and Nothing is returned.
    ''' </summary>
    Protected Function GetSqlTextForDelete(ByRef strTable As String, ByRef strWheres As String) As String
        '******************************************************************************
        '戻り値    : SQL文
        '機能      : DELETE文を作成します。
        '引数      : strTable(I)   - 対象の検査結果テーブル
        '          : strWheres(I)  - 条件文
        '戻り値    : SQL文
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        Return getSqlText(strTable, Nothing, Nothing, Nothing, Nothing, strWheres)
    End Function

    ''' <summary>
    ''' Passing AppGlobal.DB and AppGlobal.User makes getSqlText add the UpdateTime and UpdateUser
    ''' columns.
    ''' </summary>
    Protected Function GetSqlTextForInsertG(ByRef strFields() As String _
                                          , ByRef strValues() As String) As String
        '機能説明 : SQL文を作成する
        '備考     : なし
        Return getSqlTextForInsert("汎用マスタ", AppGlobal.DB, AppGlobal.User, strFields, strValues)
    End Function

    Private Function IsNullOrEmptyArray(ByRef strArray() As String) As Boolean
        If strArray Is Nothing Then
            Return True
        Else
            Return (strArray.Length < 1)
        End If
    End Function

    ''' <summary>
    ''' Database and user are Nothing, so SENCOM rows get no UpdateTime or UpdateUser columns.
    ''' </summary>
    Protected Function GetSqlTextForInsertS(ByRef strFields() As String _
                                          , ByRef strValues() As String) As String
        '機能説明 : SQL文を作成する
        '備考     : なし
        Return getSqlTextForInsert("SENCOM", Nothing, Nothing, strFields, strValues)
    End Function

    ''' <summary>
    ''' Adds UpdateTime and UpdateUser to the SET list, as the INSERT variant does.
    ''' </summary>
    Protected Function GetSqlTextForUpdateG(ByRef strFields() As String _
                                          , ByRef strValues() As String _
                                          , ByRef strWhere As String) As String
        '機能説明 : SQL文を作成する
        '備考     : なし
        Return getSqlTextForUpdate("汎用マスタ", AppGlobal.DB, AppGlobal.User, strFields, strValues, strWhere)
    End Function

    ''' <summary>
    ''' Without a database or user, only the given fields are set.
    ''' </summary>
    Protected Function GetSqlTextForUpdateS(ByRef strFields() As String _
                                          , ByRef strValues() As String _
                                          , ByRef strWhere As String) As String
        '機能説明 : SQL文を作成する
        '備考     : なし
        Return getSqlTextForUpdate("SENCOM", Nothing, Nothing, strFields, strValues, strWhere)
    End Function

    ''' <summary>
    ''' DBNull gives an empty string.
    ''' </summary>
    Protected Overloads Function GetString(ByRef objValue As Object) As String
        '******************************************************************************
        '戻り値    : 値
        '機能      : オブジェクトを文字列に変換します。
        '引数      : objValue(I) - 値
        '戻り値    : 変換した値
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        Return GetString(objValue, String.Empty)
    End Function

    ''' <summary>
    ''' DBNull gives strNullValue. A Nothing value passes through the cast as Nothing, and a value
    ''' that is not a String goes through ToString.
    ''' </summary>
    Protected Overloads Function GetString(ByRef objValue As Object _
                                         , ByRef strNullValue As String) As String
        '******************************************************************************
        '戻り値    : 値
        '機能      : オブジェクトを文字列に変換します。
        '引数      : objValue(I)      - 値
        '          : strNullValue(I)  - NULLの場合の戻り値
        '戻り値    : 変換した値
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        If IsDBNull(objValue) Then
            Return strNullValue
        Else
            Try
                ' DirectCast fails for types other than String, and that failure sends the value
                ' to ToString.
                Return DirectCast(objValue, String)
            Catch excpt As Exception
                Return objValue.ToString
            End Try
        End If
    End Function

    ''' <summary>
    ''' Runs as an UpdateTableCall delegate. Rows in datUpdate are written as an UPDATE when a row
    ''' with the same key (ID, CodeI, CodeS) exists in datBefore, otherwise as an INSERT. Keys that
    ''' are in datBefore but no longer in datUpdate are then deleted. It returns False only when
    ''' ExecuteSql asks for a retry, and throws on any other failure.
    ''' </summary>
    Protected Function UpdateTableG(ByRef dbCommand() As DbCommand _
                                  , ByRef intRetryCount As Integer _
                                  , ByRef datUpdate As DataTable _
                                  , ByRef datBefore As DataTable) As Boolean
        '******************************************************************************
        '戻り値    : 成功：True 失敗：False
        '機能      : キーを元に更新前のデータを検索し結果を比較します。
        '引数      : dbCommand()   - 
        '          : intRetryCount - 
        '          : datUpdate     - 更新するデータ
        '          : datBefore     - 更新前のデータ
        '機能説明  : 更新するデータが更新前のデータに存在しない場合、
        '          : そのデータをインサートします。
        '備考      : 
        '******************************************************************************
        Dim blnSucceeded As Boolean = True
        Dim expDb As ExceptionDbUpdate = Nothing

        Try
            For ii As Integer = 0 To datUpdate.Rows.Count - 1
                'SQL作成
                Dim strFields() As String = {"ID", "CodeI", "CodeS", "DataI", "DataS", "DataD"}
                ' strValues holds SQL literals in the same order as strFields, which is what
                ' getSqlText expects.
                Dim strValues(strFields.Length - 1) As String
                For jj As Integer = 0 To strFields.Length - 1
                    Select Case strFields(jj)(strFields(jj).Length - 1)
                        Case "I"c
                            strValues(jj) = GetString(datUpdate.Rows(ii).Item(strFields(jj)))
                            If String.IsNullOrEmpty(strValues(jj)) Then
                                strValues(jj) = "NULL"
                            Else
                                ' An empty or DBNull numeric cell becomes NULL. Other text goes
                                ' through getSqlNumericValue, so "12" becomes 12 and "abc" becomes
                                ' 'abc'.
                                strValues(jj) = getSqlNumericValue(strValues(jj))
                            End If
                        Case "D"c
                            If strFields(jj).Equals("ID") Then
                                strValues(jj) = GetSqlStringValue(GetString(datUpdate.Rows(ii).Item(strFields(jj)), Nothing))
                            Else
                                Dim dateValue As DateTime = GetDate(datUpdate.Rows(ii).Item(strFields(jj)))
                                ' A value counts as time-only when removing its time of day leaves
                                ' DateTime.MinValue. For example, MinValue plus 9:30 becomes a
                                ' time literal, while a full date keeps its date.
                                strValues(jj) = GetSqlDateValue(dateValue, dateValue.Subtract(dateValue.TimeOfDay).Equals(DateTime.MinValue))
                            End If
                        Case Else
                            strValues(jj) = GetSqlStringValue(GetString(datUpdate.Rows(ii).Item(strFields(jj)), Nothing))
                    End Select
                Next jj

                'SQL実行
                Dim strSearch As String = getSqlWhereFromDataRow({"ID", "CodeI", "CodeS"}, datUpdate.Rows(ii))
                ' The same condition text is used as a DataTable.Select filter here and as the SQL
                ' WHERE clause below, so its literals must be valid in both.
                Dim selectList() As DataRow = datBefore.Select(strSearch)
                If selectList.Length > 0 Then
                    'データ更新
                    strSearch &= " AND UpdateUser=" & GetSqlStringValue(GetString(selectList(0)("UpdateUser")))
                    ' The UpdateUser condition makes the UPDATE affect no row if another user has
                    ' saved the row since datBefore was read, and ExecuteSql then throws its
                    ' "changed by another user" error.
                    blnSucceeded = ExecuteSql(dbCommand, _
                                              intRetryCount, _
                                              GetSqlTextForUpdateG(strFields, _
                                                                   strValues, _
                                                                   strSearch), _
                                              Nothing, _
                                              Nothing)
                Else
                    '新規作成
                    blnSucceeded = ExecuteSql(dbCommand, _
                                              intRetryCount, _
                                              Nothing, _
                                              GetSqlTextForInsertG(strFields, _
                                                                     strValues), _
                                              Nothing)
                End If
                ' The first failed row stops the loop, and Exit Try below skips the delete pass.
                If Not blnSucceeded Then
                    Exit For
                End If
            Next ii

            '更新に失敗した場合処理終了
            If Not blnSucceeded Then Exit Try

            '更新前に存在したデータが更新後に無いものは削除
            For ii As Integer = 0 To datBefore.Rows.Count - 1
                Dim strSearch As String = getSqlWhereFromDataRow({"ID", "CodeI", "CodeS"}, datBefore.Rows(ii))
                ' A before-row whose key is missing from datUpdate has been removed by the user
                ' and is deleted with the same UpdateUser check.
                If datUpdate.Select(strSearch).Length < 1 Then
                    strSearch &= " AND UpdateUser=" & GetSqlStringValue(GetString(datBefore.Rows(ii)("UpdateUser")))
                    blnSucceeded = ExecuteSql(dbCommand, _
                                              intRetryCount, _
                                              Nothing, _
                                              Nothing, _
                                              GetSqlTextForDelete("汎用マスタ", strSearch))
                End If
                If Not blnSucceeded Then
                    Exit For
                End If
            Next ii
        Catch expUpd As ExceptionDbUpdate
            ' Exceptions from ExecuteSql keep their message; others are wrapped so the caller
            ' always gets ExceptionDbUpdate.
            expDb = expUpd
        Catch exp As Exception
            expDb = New ExceptionDbUpdate(exp.Message, exp)
        End Try
        If Not expDb Is Nothing Then
            blnSucceeded = False
            Throw expDb
        End If
        Return blnSucceeded
    End Function

    ''' <summary>
    ''' Same insert, update and delete comparison as UpdateTableG but for SENCOM, keyed on c_id,
    ''' c_key and c_skey. Every field is written as a string literal, and there is no UpdateUser
    ''' condition, so an UPDATE or DELETE fails only if the key itself no longer matches.
    ''' </summary>
    Protected Function UpdateTableS(ByRef dbCommand() As DbCommand _
                                  , ByRef intRetryCount As Integer _
                                  , ByRef datUpdate As DataTable _
                                  , ByRef datBefore As DataTable) As Boolean
        '******************************************************************************
        '戻り値    : 成功：True 失敗：False
        '機能      : キーを元に更新前のデータを検索し結果を比較します。
        '引数      : dbCommand()   - 
        '          : intRetryCount - 
        '          : datUpdate     - 更新するデータ
        '          : datBefore     - 更新前のデータ
        '機能説明  : 更新するデータが更新前のデータに存在しない場合、
        '          : そのデータをインサートします。
        '備考      : 
        '******************************************************************************
        Dim blnSucceeded As Boolean = True
        Dim expDb As ExceptionDbUpdate = Nothing

        Try
            For ii As Integer = 0 To datUpdate.Rows.Count - 1
                'SQL作成
                Dim strFields() As String = {"c_id", "c_key", "c_skey", _
                                             "c_data", "c_wk", "c_swk", "c_ad", _
                                             "c_seki", "c_scd", _
                                             "c_ad1", "c_ad2"}
                Dim strValues(strFields.Length - 1) As String
                For jj As Integer = 0 To strFields.Length - 1
                    ' A DBNull cell becomes Nothing through GetString and then the NULL keyword
                    ' through GetSqlStringValue.
                    strValues(jj) = GetSqlStringValue(GetString(datUpdate.Rows(ii).Item(strFields(jj)), Nothing))
                Next jj

                'SQL実行
                Dim strSearch As String = getSqlWhereFromDataRow({"c_id", "c_key", "c_skey"}, datUpdate.Rows(ii))
                ' Existing keys are updated; new keys are inserted.
                If datBefore.Select(strSearch).Length > 0 Then
                    'データ更新
                    blnSucceeded = ExecuteSql(dbCommand, _
                                              intRetryCount, _
                                              GetSqlTextForUpdateS(strFields, _
                                                             strValues, _
                                                             strSearch), _
                                              Nothing, Nothing)
                Else
                    '新規作成
                    blnSucceeded = ExecuteSql(dbCommand, _
                                              intRetryCount, _
                                              Nothing, _
                                              GetSqlTextForInsertS(strFields, _
                                                               strValues), _
                                              Nothing)
                End If
                If Not blnSucceeded Then
                    Exit For
                End If
            Next ii

            '更新に失敗した場合処理終了
            If Not blnSucceeded Then Exit Try

            '更新前に存在したデータが更新後に無いものは削除
            For ii As Integer = 0 To datBefore.Rows.Count - 1
                Dim strSearch As String = getSqlWhereFromDataRow({"c_id", "c_key", "c_skey"}, datBefore.Rows(ii))
                If datUpdate.Select(strSearch).Length < 1 Then
                    ' Removed keys are deleted. ExecuteSql throws if no row matches.
                    blnSucceeded = ExecuteSql(dbCommand, _
                                              intRetryCount, _
                                              Nothing, _
                                              Nothing, _
                                              GetSqlTextForDelete("SENCOM", strSearch))
                End If
                If Not blnSucceeded Then
                    Exit For
                End If
            Next ii
        Catch expUpd As ExceptionDbUpdate
            expDb = expUpd
        Catch exp As Exception
            expDb = New ExceptionDbUpdate(exp.Message, exp)
        End Try
        If Not expDb Is Nothing Then
            blnSucceeded = False
            Throw expDb
        End If
        Return blnSucceeded
    End Function

#Region "Private Methods"

    ''' <summary>
    ''' Builds one of three statements: fields without a WHERE give an INSERT, fields with a WHERE
    ''' give an UPDATE, and no fields with a WHERE give a DELETE. With neither, the result is
    ''' Nothing. strValues must hold ready-made SQL literals at least as many as strFields.
    ''' </summary>
    Private Function getSqlText(ByRef strTable As String _
                              , ByRef dbOperate As Database _
                              , ByRef usrAccount As UserAccount _
                              , ByRef strFields() As String _
                              , ByRef strValues() As String _
                              , ByRef strWheres As String) As String
        '******************************************************************************
        '戻り値    : SQL文
        '機能      : 更新用のSQL文を作成する。
        '          : 
        '戻り値    : SQL文
        '機能説明  : 
        '備考      : 
        '******************************************************************************
        Dim blnSet As Boolean
        ' UpdateTime and UpdateUser are added only when both a database and a user are given,
        ' which is the case only for the 汎用マスタ wrappers.
        blnSet = (Not dbOperate Is Nothing) And (Not usrAccount Is Nothing)
        '更新書き込みで使うCustのテーブルはデータベース内のデータがText型を使っている
        '為の処理
        Const cWhere As String = " WHERE "
        Dim strWhere As String = Nothing
        If Not String.IsNullOrEmpty(strWheres) Then
            strWhere = cWhere & strWheres
        End If
        Dim intUpperBound As Integer = 0
        If Not strFields Is Nothing Then intUpperBound = UBound(strFields)
        ' strValue is a copy sized to the fields, so adding the N prefix below does not change the
        ' caller's array.
        Dim strValue(intUpperBound) As String
        Dim ii As Integer
        If Not strFields Is Nothing Then
            For ii = 0 To UBound(strFields)
                strValue(ii) = strValues(ii)
            Next ii
            ' On SQL Server, quoted literals in the listed columns get an N prefix, so 'abc'
            ' becomes N'abc'. NULL and unquoted numbers are left alone because they do not start
            ' and end with a quote.
            If mDbKind = DatabaseKind.SqlServer Then
                Dim strUnicodeFields As String = ""
                ' Under Option Compare Text this = comparison ignores case.
                If strTable = "SENCOM" Then
                    strUnicodeFields = "c_data,c_wk,c_swk,c_ad,c_seki,c_scd,c_ad1,c_ad2"
                End If
                If strTable = "汎用マスタ" Then
                    strUnicodeFields = "DataS"
                End If
                For jj As Integer = 0 To UBound(strFields)
                    ' The field name is matched as a substring of the comma-separated list, not as
                    ' a whole list item.
                    If strUnicodeFields.IndexOf(strFields(jj)) >= 0 Then
                        Dim intLen As Integer = Len(strValue(jj))
                        If intLen >= 2 And Right(strValue(jj), 1) = "'" And Left(strValue(jj), 1) = "'" Then
                            strValue(jj) = "N" & strValue(jj)
                        End If
                    End If
                Next jj
            End If
        End If

        Dim strSql As String = Nothing '指定されたテーブルの新規データを登録するSQL文を生成
        If Not IsNullOrEmptyArray(strFields) And String.IsNullOrEmpty(strWhere) Then
            strSql = "INSERT INTO " & strTable & "(" & strFields(0)
            For ii = 1 To strFields.Length - 1
                strSql = strSql & "," & strFields(ii)
            Next ii
            ' The column names are added here and their values at the end of the VALUES list, so
            ' the two stay in the same position.
            If blnSet Then strSql &= ",UpdateTime,UpdateUser"
            strSql &= ")VALUES(" & strValue(0)
            For ii = 1 To strFields.Length - 1
                strSql = strSql & "," & strValue(ii)
            Next ii
            ' The time comes from SQL produced by the database object, so the server's clock is
            ' used rather than the client's.
            If blnSet Then strSql &= "," & dbOperate.GetServerNowSql _
                                   & "," & GetSqlStringValue(usrAccount.UserID)
            strSql &= ");"
        End If

        If Not IsNullOrEmptyArray(strFields) And Not String.IsNullOrEmpty(strWhere) Then
            strSql = "UPDATE " & strTable & " SET " & strFields(0) & "=" & strValue(0)
            For ii = 1 To strFields.Length - 1
                strSql = strSql & "," & strFields(ii) & "=" & strValue(ii)
            Next ii
            ' For example, fields {A,B} with a user give UPDATE t SET A=..,B=..,UpdateTime=<server
            ' now>,UpdateUser='id' WHERE ...;
            If blnSet Then strSql &= ",UpdateTime=" & dbOperate.GetServerNowSql _
                                   & ",UpdateUser=" & GetSqlStringValue(usrAccount.UserID)
            strSql = strSql & strWhere & ";"
        End If

        If IsNullOrEmptyArray(strFields) And Not String.IsNullOrEmpty(strWhere) Then
            strSql = "DELETE FROM " & strTable & strWhere & ";"
        End If

        Return strSql
    End Function

    ''' <summary>
    ''' Text that parses as a number in the current culture is written with invariant formatting, so
    ''' "1,5" in a culture that uses a decimal comma becomes 1.5. Anything else becomes a quoted
    ''' string.
    ''' </summary>
    Private Function getSqlNumericValue(ByVal strWord As String) As String
        '機能説明 : 数値として解釈できる場合は数値リテラル、それ以外は文字列リテラルを返す
        Dim decValue As Decimal
        If Decimal.TryParse(strWord, NumberStyles.Float, CultureInfo.CurrentCulture, decValue) Then
            Return decValue.ToString(CultureInfo.InvariantCulture)
        End If
        Return GetSqlStringValue(strWord)
    End Function

    ''' <summary>
    ''' No WHERE is passed, which selects the INSERT case in getSqlText.
    ''' </summary>
    Private Function getSqlTextForInsert(ByRef strTable As String _
                                       , ByRef dbOperate As Database _
                                       , ByRef usrAccount As UserAccount _
                                       , ByRef strFields() As String _
                                       , ByRef strValues() As String) As String
        '機能説明 : SQL文を作成する
        Return getSqlText(strTable, dbOperate, usrAccount, strFields, strValues, Nothing)
    End Function

    ''' <summary>
    ''' A non-empty WHERE is required for getSqlText to produce an UPDATE.
    ''' </summary>
    Private Function getSqlTextForUpdate(ByRef strTable As String _
                                       , ByRef dbOperate As Database _
                                       , ByRef usrAccount As UserAccount _
                                       , ByRef strFields() As String _
                                       , ByRef strValues() As String _
                                       , ByRef strWhere As String) As String
        '機能説明 : SQL文を作成する
        Return getSqlText(strTable, dbOperate, usrAccount, strFields, strValues, strWhere)
    End Function

    ''' <summary>
    ''' Builds an AND-joined equality condition over the given key columns, for example ID='x' AND
    ''' CodeI=3 AND CodeS IS NULL. An empty field array gives an empty string.
    ''' </summary>
    Private Function getSqlWhereFromDataRow(ByRef strFields() As String, _
                                            ByRef datRow As DataRow) As String
        Dim strConditions As String = String.Empty
        For ii As Integer = 0 To strFields.Length - 1
            Dim strValue As String
            ' DBNull has to be written as IS NULL because an equality test with NULL does not
            ' match.
            If IsDBNull(datRow(strFields(ii))) Then
                strValue = " IS NULL"
            Else
                ' The literal form follows the cell's runtime type: strings are quoted, DateTime
                ' values are formatted as full dates, and other values are written with ToString.
                If TypeOf datRow(strFields(ii)) Is String Then
                    strValue = "=" & GetSqlStringValue(DirectCast(datRow(strFields(ii)), String))
                ElseIf TypeOf datRow(strFields(ii)) Is DateTime Then
                    strValue = "=" & GetSqlDateValue(DirectCast(datRow(strFields(ii)), DateTime), False)
                Else
                    strValue = "=" & GetString(datRow(strFields(ii)))
                End If
            End If
            ' The first condition has no AND in front of it.
            If String.IsNullOrEmpty(strConditions) Then
                strConditions = strFields(ii) & strValue
            Else
                strConditions &= " AND " & strFields(ii) & strValue
            End If
        Next ii
        Return strConditions
    End Function

#End Region

End Class
