''' <summary>
''' 出力先の Access ファイル（.mdb）への OleDb（Jet）接続。New で既存のファイルを開き、Close で閉じます。
''' </summary>
Public Class clsOperateMDB
    Public mConnection As OleDb.OleDbConnection

    Public Sub New(ByVal strFilePath As String)
        mConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFilePath)
        ' The connection is opened inside New, so a missing or unopenable file makes the
        ' constructor throw.
        mConnection.Open()
    End Sub

    Public Sub Close()
        ' After the first call mConnection is Nothing, so later calls return at once.
        If mConnection Is Nothing Then Return
        mConnection.Close()
        mConnection.Dispose()
        mConnection = Nothing
    End Sub
End Class
