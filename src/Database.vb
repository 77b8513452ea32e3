Imports System.Configuration
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports MySqlConnector

''' <summary>
''' Kind in Database always returns MariaDB.
''' </summary>
Public Enum DatabaseKind
    None
    SqlServer
    MariaDB
End Enum

''' <summary>
''' データベース接続クラス。SQL Server の書式で書かれた SQL を、MSSQL モードの MariaDB へ MySqlConnector で渡します。
''' 接続先は App.config の appSettings（DbHost, DbPort, DbName, DbUser, DbPassword）です。
''' 接続は１つなので、トランザクションとコマンドの配列は１要素です。
''' </summary>
Public Class Database
    ''' <summary>
    ''' Built once in the constructor and never changed afterwards, so IsCreated is True for every
    ''' instance whose constructor finished.
    ''' </summary>
    Private ReadOnly mConnectionString As String
    ''' <summary>
    ''' The one shared connection, opened by OpenConnection and disposed by CloseConnection.
    ''' GetDataCommand and GetDataTable use it while it is open.
    ''' </summary>
    Private mConnection As MySqlConnection
    ''' <summary>
    ''' Set by GetDataTransaction and disposed only in CloseConnection, together with the
    ''' connection.
    ''' </summary>
    Private mTransaction As MySqlTransaction

    Public Sub New()
        Dim settings = ConfigurationManager.AppSettings
        ' CharacterSet utf8mb4 lets four-byte Unicode characters pass between client and server.
        Dim builder As New MySqlConnectionStringBuilder With {
            .Server = settings("DbHost"), .Port = CUInt(settings("DbPort")), .Database = settings("DbName"),
            .UserID = settings("DbUser"), .Password = settings("DbPassword"), .CharacterSet = "utf8mb4"}
        mConnectionString = builder.ConnectionString
    End Sub

    Public ReadOnly Property Kind As DatabaseKind
        Get
            Return DatabaseKind.MariaDB
        End Get
    End Property

    Public ReadOnly Property IsCreated As Boolean
        Get
            Return mConnectionString IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property IsOpened As Boolean
        Get
            Return mConnection IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' A second call while a connection is open returns at once, so calls do not nest. On failure
    ''' the field is reset to Nothing, which keeps IsOpened False and lets a later call try again.
    ''' </summary>
    Public Sub OpenConnection(ByVal isReadOnly As Boolean)
        If mConnection IsNot Nothing Then Return
        Try
            mConnection = New MySqlConnection(mConnectionString)
            mConnection.Open()
        Catch ex As Exception
            mConnection = Nothing
            Throw New ExceptionDbConnect("データベースに接続できません。", ex) With {.DatabaseIndex = 0}
        End Try
    End Sub

    ''' <summary>
    ''' The transaction is disposed before its connection. An uncommitted transaction is rolled back
    ''' when disposed. Calling this with nothing open does nothing.
    ''' </summary>
    Public Sub CloseConnection(ByVal isReadOnly As Boolean)
        If mTransaction IsNot Nothing Then mTransaction.Dispose()
        mTransaction = Nothing
        If mConnection IsNot Nothing Then mConnection.Dispose()
        mConnection = Nothing
    End Sub

    ''' <summary>
    ''' Needs OpenConnection first; with no open connection, mConnection is Nothing and the call
    ''' throws. The one-element array holds the only transaction, so callers commit or roll back
    ''' element 0.
    ''' </summary>
    Public Function GetDataTransaction(ByVal level As IsolationLevel) As DbTransaction()
        mTransaction = mConnection.BeginTransaction(level)
        Return New DbTransaction() {mTransaction}
    End Function

    ''' <summary>
    ''' The command takes the transaction current at the moment it is created. A transaction begun
    ''' later is not attached to commands made earlier.
    ''' </summary>
    Public Function GetDataCommand() As DbCommand()
        Return New DbCommand() {New MySqlCommand With {.Connection = mConnection, .Transaction = mTransaction}}
    End Function

    ''' <summary>SQL を実行し、処理した行数を返します。values は @p0, @p1 … に渡します。</summary>
    Public Function ExecuteCommandSql(ByVal command As DbCommand, ByVal strSql As String, ByVal ParamArray values() As Object) As Integer
        ' The parameters are cleared so that a command reused for several statements does not keep
        ' @p values from the previous one.
        command.CommandText = ConvertSql(strSql)
        command.Parameters.Clear()
        AddParameters(CType(command, MySqlCommand), values)
        Return command.ExecuteNonQuery()
    End Function

    ''' <summary>SELECT の結果を返します。values は @p0, @p1 … に渡します。開いているトランザクションがあればその中で読みます。</summary>
    Public Function GetDataTable(ByVal strSql As String, ByVal ParamArray values() As Object) As DataTable
        ' With no shared connection open, a private connection is opened only for this query and
        ' disposed in Finally. With one open, the query runs on it inside mTransaction, so it sees
        ' uncommitted changes made by that transaction.
        Dim connection As MySqlConnection = mConnection
        Try
            If connection Is Nothing Then
                connection = New MySqlConnection(mConnectionString)
                connection.Open()
            End If
            Using command As New MySqlCommand(ConvertSql(strSql), connection, If(connection Is mConnection, mTransaction, Nothing))
                AddParameters(command, values)
                Dim table As New DataTable
                Using adapter As New MySqlDataAdapter(command)
                    adapter.Fill(table)
                End Using
                Return table
            End Using
        Catch ex As Exception
            ' Every failure, including opening the private connection, reaches the caller as
            ' ExceptionDbSelect.
            Throw New ExceptionDbSelect("データの取得中にエラーが発生しました。", ex) With {.DatabaseIndex = 0}
        Finally
            ' Disposes only a connection this call opened itself; the shared one stays open.
            If connection IsNot mConnection AndAlso connection IsNot Nothing Then connection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returned as raw SQL text to place in a statement, not as a parameter value.
    ''' </summary>
    Public Function GetServerNowSql() As String
        Return "NOW()"
    End Function

    Public Function GetSqlTimeValue(ByVal datValue As Date, ByVal isOnlyTime As Boolean) As String
        ' The invariant culture keeps the digits and separators fixed whatever the machine's
        ' locale; a time of 9:05:03 with isOnlyTime gives '09:05:03'.
        Return "'" & datValue.ToString(If(isOnlyTime, "HH:mm:ss", "yyyy-MM-dd HH:mm:ss"), Globalization.CultureInfo.InvariantCulture) & "'"
    End Function

    ''' <summary>SQL Server の SELECT TOP n を MariaDB の LIMIT n に直します。</summary>
    Private Shared Function ConvertSql(ByVal strSql As String) As String
        ' The whole statement must start with SELECT TOP n. Group 2 takes the rest lazily, so a
        ' trailing semicolon and spaces are dropped. For example, "SELECT TOP 5 * FROM T ORDER BY
        ' A;" becomes "SELECT * FROM T ORDER BY A LIMIT 5;". Any other SQL, including TOP in a
        ' subquery, passes unchanged.
        Dim top = Regex.Match(strSql, "^\s*SELECT\s+TOP\s+(\d+)\s+(.*?)\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If Not top.Success Then Return strSql
        Return "SELECT " & top.Groups(2).Value & " LIMIT " & top.Groups(1).Value & ";"
    End Function

    Private Shared Sub AddParameters(ByVal command As MySqlCommand, ByVal values() As Object)
        ' Names follow position, so the third value becomes @p2. An empty ParamArray adds nothing.
        For i As Integer = 0 To values.Length - 1
            command.Parameters.AddWithValue("@p" & i, values(i))
        Next
    End Sub

    ''' <summary>
    ''' Jet（Access）の SQL から主データベースの表 strTable を指す外部参照 " [ODBC;…].[表]" です（先頭は空白）。
    ''' </summary>
    Public Function ConcatDatabaseName(ByVal strTable As String) As String
        ' Reads the parts back out of the stored connection string; the returned text includes the
        ' user and password. Doubled braces in the format string give literal braces.
        Dim builder As New MySqlConnectionStringBuilder(mConnectionString)
        Return String.Format(" [ODBC;Driver={{MySQL ODBC 8.0 Unicode Driver}};Server={0};Port={1};Database={2};Uid={3};Pwd={4}].[{5}]",
                             builder.Server, builder.Port, builder.Database, builder.UserID, builder.Password, strTable)
    End Function
End Class
