''' <summary>
''' ログイン中の利用者。メニューの使用制限は利用者のグループの [グループ情報] 行から読みます
''' （[制限種別] GUEST / MASTER / POWER / PRINT、[メニュー番号]、[制限] 0 = 使用不可）。
''' </summary>
Public Class UserAccount
    Public Property UserID As String
    Public Property GroupName As String
    ''' <summary>
    ''' Each flag list pairs with its Index list position by position: RestrictGuestUser(i) applies
    ''' to menu RestrictGuestUserIndex(i). The PRINT and READER lists keep flags only, with no menu
    ''' numbers.
    ''' </summary>
    Public Property RestrictGuestUser As New List(Of Integer)
    Public Property RestrictGuestUserIndex As New List(Of Integer)
    Public Property RestrictPowerUser As New List(Of Integer)
    Public Property RestrictPowerUserIndex As New List(Of Integer)
    Public Property RestrictMaster As New List(Of Boolean)
    Public Property RestrictMasterIndex As New List(Of Integer)
    Public Property RestrictPrint As New List(Of Integer)
    Public Property RestrictReader As New List(Of Integer)

    Public Sub GetRestrictions(ByVal dbOperate As Database)
        ' The ORDER BY keeps each list in menu-number order. Rows are only appended, so calling
        ' GetRestrictions twice duplicates every entry.
        Dim table As DataTable = dbOperate.GetDataTable("SELECT [制限種別],[メニュー番号],[制限] FROM [グループ情報] WHERE [グループ] = @p0 ORDER BY [制限種別],[メニュー番号];", GroupName)
        For Each row As DataRow In table.Rows
            ' CInt throws when [メニュー番号] or [制限] is DBNull.
            Dim index As Integer = CInt(row("メニュー番号"))
            Dim flag As Integer = CInt(row("制限"))
            Select Case CStr(row("制限種別"))
                Case "GUEST"
                    RestrictGuestUserIndex.Add(index)
                    RestrictGuestUser.Add(flag)
                Case "POWER"
                    RestrictPowerUserIndex.Add(index)
                    RestrictPowerUser.Add(flag)
                Case "MASTER"
                    RestrictMasterIndex.Add(index)
                    ' MASTER flags become Booleans: 0 gives False and any other value gives True.
                    RestrictMaster.Add(flag <> 0)
                Case "PRINT"
                    RestrictPrint.Add(flag)
                ' Rows of any other [制限種別] match no Case and are ignored.
                Case "READER"
                    RestrictReader.Add(flag)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' 読み取り専用（更新不可）の利用者なら True。グループの [グループ情報] に [制限種別] 'READER' で [制限] 0 の行があれば
    ''' 読み取り専用です。READER の行がなければ isDefault を返します。
    ''' </summary>
    Public Function IsLevelReader(ByVal isDefault As Boolean) As Boolean
        If RestrictReader.Count = 0 Then Return isDefault
        ' Any single 0 is enough; for example, READER flags {1, 0} return True.
        Return RestrictReader.Contains(0)
    End Function
End Class
