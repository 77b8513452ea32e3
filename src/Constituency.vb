''' <summary>
''' 区域の情報（投票区、行政区、開票区、選挙区、受付場所）。GetData で各情報テーブルを読み込み、投票区コードなどから名称を返します。
''' </summary>
Public Class Constituency
    ''' <summary>
    ''' All four tables are Nothing until GetData runs, so every lookup below must follow a call to
    ''' GetData.
    ''' </summary>
    Private mPolls As DataTable          '[投票区情報]   投票区コード, 投票区名, 投票所名, 開票区コード, 行政区コード
    Private mWards As DataTable          '[行政区情報]   行政区コード, 行政区名, 選挙管理委員長名
    Private mAcceptPlaces As DataTable   '[受付場所情報] 受付場所コード, 受付場所名
    Private mConstituencies As DataTable '[選挙区情報] と [選挙区内開票区情報] 選挙種別, 開票区コード, 選挙区名

    Public Sub GetData(ByRef dbOperate As Database)
        mPolls = dbOperate.GetDataTable("SELECT [投票区コード],[投票区名],[投票所名],[開票区コード],[行政区コード] FROM [投票区情報] ORDER BY [投票区コード];")
        mWards = dbOperate.GetDataTable("SELECT [行政区コード],[行政区名],[選挙管理委員長名] FROM [行政区情報] ORDER BY [行政区コード];")
        ' No ORDER BY is given, so for duplicate codes findText returns whichever row the database
        ' gives first.
        mAcceptPlaces = dbOperate.GetDataTable("SELECT [受付場所コード],[受付場所名] FROM [受付場所情報];")
        ' The join yields one row for each counting district in each election kind, paired with
        ' its constituency name.
        mConstituencies = dbOperate.GetDataTable("SELECT k.[選挙種別],k.[開票区コード],s.[選挙区名] FROM [選挙区内開票区情報] k INNER JOIN [選挙区情報] s ON s.[選挙種別] = k.[選挙種別] AND s.[選挙区コード] = k.[選挙区コード];")
    End Sub

    ''' <summary>行政区の数</summary>
    Public ReadOnly Property CountWard As Integer
        Get
            Return mWards.Rows.Count
        End Get
    End Property

    ''' <summary>[投票区情報] の行（投票区コード順）</summary>
    Public ReadOnly Property Polls As DataTable
        Get
            Return mPolls
        End Get
    End Property

    Public Function GetPollsName(ByVal strPollsCode As String) As String
        Return findText(mPolls, "投票区コード", strPollsCode, "投票区名")
    End Function

    Public Function GetPollsPlaceName(ByVal strPollsCode As String) As String
        Return findText(mPolls, "投票区コード", strPollsCode, "投票所名")
    End Function

    Public Function GetWardNameFromPolls(ByVal strPollsCode As String) As String
        ' The lookup has two steps: poll code to ward code, then ward code to ward name. An
        ' unknown poll code yields "", and the outer search then looks for a ward with code "".
        Return findText(mWards, "行政区コード", findText(mPolls, "投票区コード", strPollsCode, "行政区コード"), "行政区名")
    End Function

    Public Function GetChairpersonNameFromPolls(ByVal strPollsCode As String) As String
        Return findText(mWards, "行政区コード", findText(mPolls, "投票区コード", strPollsCode, "行政区コード"), "選挙管理委員長名")
    End Function

    Public Function GetAcceptName(ByVal strPlaceCode As String) As String
        Return findText(mAcceptPlaces, "受付場所コード", strPlaceCode, "受付場所名")
    End Function

    ''' <summary>その選挙種別で、投票区の開票区を含む選挙区の名称</summary>
    Public Function GetConstituencyNameFromPolls(ByVal kind As ElectionKind, ByVal strPollsCode As String) As String
        ' An unknown poll code makes countingCode equal to "", so only a row with an empty
        ' counting code could match.
        Dim countingCode As String = findText(mPolls, "投票区コード", strPollsCode, "開票区コード")
        For Each row As DataRow In mConstituencies.Rows
            ' CInt(kind) compares the enum's number with the stored number. The first matching row
            ' wins.
            If CInt(row("選挙種別")) = CInt(kind) AndAlso CStr(row("開票区コード")) = countingCode Then Return CStr(row("選挙区名"))
        Next
        Return ""
    End Function

    Private Shared Function findText(ByVal table As DataTable, ByVal keyColumn As String, ByVal key As String, ByVal textColumn As String) As String
        For Each row As DataRow In table.Rows
            ' This is a linear search where the first matching key wins. A DBNull text value comes
            ' back as "".
            If CStr(row(keyColumn)) = key Then Return If(IsDBNull(row(textColumn)), "", CStr(row(textColumn)))
        Next
        ' A missing key returns "" rather than Nothing, so callers can show or concatenate the
        ' result directly.
        Return ""
    End Function
End Class
