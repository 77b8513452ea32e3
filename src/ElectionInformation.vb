' Loads election rows from the election table through a Database object and joins each row in
' memory with three master tables. It keeps only the elections whose list kind fits the running
' system, and hands them out as name/ID arrays, kind lists or cloned ElectionData records. GetData
' must run first: before it succeeds, or after it fails, the list is empty and every getter
' returns an empty array, Nothing or an empty string. While loading, GetData also tracks whether
' all kept elections share one execute day and one list-kind code, and the two read-only
' properties expose these values. Lookups by ID go through getElectionIndex, and the private get*
' helpers turn DBNull and unconvertible cells into Date.MinValue, intMisMatch or an empty string.
Option Compare Text
Option Explicit On
Option Strict On

''' <summary>選挙情報データクラス</summary>
Public Class ElectionInformation
  ''' <summary>
  ''' GetData uses this when a row's stored voting age is negative.
  ''' </summary>
  Private Const DEFAULT_VOTING_AGE As Integer = 18

  ''' <summary>
  ''' Holds the elections kept by the last successful GetData, in query order: execute day, then ID,
  ''' then kind. Only GetData fills it, and the getters hand out clones or newly built arrays rather
  ''' than this list.
  ''' </summary>
  Private mElection As New List(Of ElectionData)
  ''' <summary>
  ''' Date.MinValue doubles as "no single day": it is the value when nothing is loaded or when the
  ''' kept elections differ in execute day.
  ''' </summary>
  Private mOnlyExecuteDay As Date = Date.MinValue
  ''' <summary>
  ''' Empty means there is no common list kind, or none could be read from the list-kind master for
  ''' the first kept election.
  ''' </summary>
  Private mOnlyListKindCode As String = String.Empty

  Public Sub New()
  End Sub

#Region "プロパティ"
  ''' <summary>全ファイル全選挙が同一執行日時の場合その執行日時</summary>
  Public ReadOnly Property OnlyExecuteDay As Date
    Get
      Return mOnlyExecuteDay
    End Get
  End Property
  ''' <summary>全ファイル全選挙が同一名簿区分の場合その名簿区分コード値</summary>
  Public ReadOnly Property OnlyListKindCode As String
    Get
      Return mOnlyListKindCode
    End Get
  End Property
#End Region

#Region "プロパティ用関数"
  ''' <summary>
  ''' 既定値$選挙種別による告示後日数の取得
  ''' </summary>
  ''' <param name="intTarget">対象とする選挙種別</param>
  ''' <returns>既定値数値</returns>
  Public Shared Function GetDefaultNoticeBackCalc(ByVal intTarget As Integer) As Integer
    ' Maps an election kind code to a fixed day count: for example 5 gives 17, 9 gives 9 and 99
    ' gives 14. The intMisMatch sentinel is passed through unchanged, and any code not listed
    ' gives 7.
    Select Case intTarget
      Case 1, 2, 3, 13
        Return 12
      Case 4, 5, 6, 7
        Return 17
      Case 8, 9
        Return 9
      Case 99
        Return 14
      Case intMisMatch
        Return intMisMatch
      Case Else
        Return 7
    End Select
  End Function
#End Region

#Region "公開関数"
  ''' <summary>
  ''' 保持データの等値判定
  ''' </summary>
  ''' <param name="datElections">等値判定利用選挙情報</param>
  Public Overloads Function Equals(ByRef datElections As ElectionInformation) As Boolean
    ' Nothing never counts as equal, so the comparison below can assume an instance.
    If datElections Is Nothing Then
      Return False
    End If

    ' The other side is read as clones of all its elections, with no date or list filter. Both
    ' lists are therefore in load order and are compared position by position, so the same
    ' elections in a different order are not equal.
    Dim elms() As ElectionData = datElections.GetElectionDataArray()
    ' The lengths must match before any element is compared; a mismatch leaves the result False.
    Dim bolReturn As Boolean = (mElection.Count = elms.Length)

    If bolReturn = True Then
      For i As Integer = 0 To mElection.Count - 1 Step 1
        ' Stops at the first element whose ElectionData.Equals is False.
        bolReturn = mElection(i).Equals(elms(i))

        If bolReturn = False Then
          Exit For
        End If
      Next
    End If

    ' Only local references to the clones are dropped; the other instance's data stays as it is.
    For i As Integer = 0 To elms.Length - 1 Step 1
      elms(i) = Nothing
    Next
    elms = Nothing

    Return bolReturn
  End Function

#Region "情報取得"
  ''' <summary>
  ''' 選挙名情報構造体配列の取得
  ''' </summary>
  ''' <returns>処理成功時取得値／失敗時要素０構造体配列</returns>
  ''' <remarks>
  ''' リストボックス等にバインドする場合は必ず複製してください。
  ''' 選挙名情報構造体配列要素に対する処理結果は現在の構造体配列要素に反映はされません。
  ''' </remarks>
  Public Function GetElectionArray() As CodeItemInteger()
    Return GetElectionArray(False)
  End Function
  ''' <summary>
  ''' 選挙名情報構造体配列の取得
  ''' </summary>
  ''' <param name="bolTopEmpty">先頭空白要素作成指定</param>
  ''' <returns>処理成功時取得値／失敗時要素０構造体配列</returns>
  ''' <remarks>
  ''' リストボックス等にバインドする場合は必ず複製してください。
  ''' 選挙名情報構造体配列要素に対する処理結果は現在の構造体配列要素に反映はされません。
  ''' </remarks>
  Public Function GetElectionArray(ByRef bolTopEmpty As Boolean) As CodeItemInteger()
    Dim elmResult() As CodeItemInteger

    Dim i As Integer = 0
    Dim c As Integer = 0

    ' c is the offset of the first election in the result: 1 when a blank leading item is
    ' requested, 0 otherwise. With three elections and bolTopEmpty True the array has four items,
    ' a blank CodeItemInteger at 0 and the elections at 1 to 3; with no elections and False it is
    ' a zero-length array.
    If mElection.Count > 0 Then
      If bolTopEmpty = True Then
        ReDim elmResult(0 To mElection.Count)
        elmResult(0) = New CodeItemInteger
        c += 1
      Else
        ReDim elmResult(0 To mElection.Count - 1)
      End If
    Else
      If bolTopEmpty = True Then
        ReDim elmResult(0 To 0)
        elmResult(0) = New CodeItemInteger
        c += 1
      Else
        ReDim elmResult(0 To -1)
      End If
    End If

    For i = 0 To mElection.Count - 1 Step 1
      With mElection(i)
        ' Each item pairs the election's Name with its ID, in load order.
        elmResult(i + c) = New CodeItemInteger(.Name, .ID)
      End With
    Next

    Return elmResult
  End Function
  ''' <summary>
  ''' 選挙種別情報構造体配列の取得
  ''' </summary>
  ''' <returns>処理成功時取得値／失敗時要素０構造体配列</returns>
  ''' <remarks>
  ''' リストボックス等にバインドする場合は必ず複製してください。
  ''' 選挙名情報構造体配列要素に対する処理結果は現在の構造体配列要素に反映はされません。
  ''' </remarks>
  Public Function GetElectionArrayKind() As ElectionKind()
    ' Collects each distinct KindCode once, in order of first appearance; for example kinds 5, 3,
    ' 5 give 5, 3.
    Dim elmKinds As New List(Of ElectionKind)
    For i As Integer = 0 To mElection.Count - 1 Step 1
      With mElection(i)
        If elmKinds.Contains(.KindCode) = False Then
          elmKinds.Add(.KindCode)
        End If
      End With
    Next

    Dim elmResultKind() As ElectionKind
    If elmKinds.Count > 0 Then
      ReDim elmResultKind(0 To elmKinds.Count - 1)
      For i As Integer = 0 To elmKinds.Count - 1 Step 1
        elmResultKind(i) = elmKinds(i)
      Next
    Else
      ReDim elmResultKind(0 To -1)
    End If

    Call elmKinds.Clear()

    Return elmResultKind
  End Function
  ''' <summary>
  ''' 選挙正式名称情報構造体配列の取得
  ''' </summary>
  ''' <returns>処理成功時取得値／失敗時要素０構造体配列</returns>
  ''' <remarks>
  ''' リストボックス等にバインドする場合は必ず複製してください。
  ''' 選挙名情報構造体配列要素に対する処理結果は現在の構造体配列要素に反映はされません。
  ''' </remarks>
  Public Function GetElectionArrayOfficialName() As CodeItemInteger()
    Dim elmResult() As CodeItemInteger

    If mElection.Count > 0 Then
      ReDim elmResult(0 To mElection.Count - 1)
    Else
      ReDim elmResult(0 To -1)
    End If

    For i As Integer = 0 To mElection.Count - 1 Step 1
      With mElection(i)
        ' Same layout as GetElectionArray without the blank item, but with OfficialName as the
        ' text.
        elmResult(i) = New CodeItemInteger(.OfficialName, .ID)
      End With
    Next

    Return elmResult
  End Function
  ''' <summary>
  ''' 選挙略称情報構造体配列の取得
  ''' </summary>
  ''' <returns>処理成功時取得値／失敗時要素０構造体配列</returns>
  ''' <remarks>
  ''' リストボックス等にバインドする場合は必ず複製してください。
  ''' 選挙名情報構造体配列要素に対する処理結果は現在の構造体配列要素に反映はされません。
  ''' </remarks>
  Public Function GetElectionArrayShortName() As CodeItemInteger()
    Dim elmResult() As CodeItemInteger

    If mElection.Count > 0 Then
      ReDim elmResult(0 To mElection.Count - 1)
    Else
      ReDim elmResult(0 To -1)
    End If

    For i As Integer = 0 To mElection.Count - 1 Step 1
      With mElection(i)
        ' Uses ShortName as the text; otherwise identical to GetElectionArrayOfficialName.
        elmResult(i) = New CodeItemInteger(.ShortName, .ID)
      End With
    Next

    Return elmResult
  End Function
  ''' <summary>
  ''' 格納データの個別選挙構造体の取得
  ''' </summary>
  ''' <param name="intID">取得ID</param>
  ''' <returns>処理成功時該当データの複製／失敗時Nothing</returns>
  Public Function GetElectionData(ByRef intID As Integer) As ElectionData
    ' Returns a clone so callers can change it without touching the stored election; an unknown ID
    ' gives Nothing.
    Dim i As Integer = getElectionIndex(intID)
    If i = intMisMatch Then
      Return Nothing
    End If

    Return mElection(i).Clone()
  End Function
  ''' <summary>
  ''' 格納データの選挙構造体配列の取得
  ''' </summary>
  ''' <returns>処理成功時格納データの複製配列／失敗時要素０配列</returns>
  Public Function GetElectionDataArray() As ElectionData()
    ' Date.MinValue turns off the date filter, and the overload chain adds ElectionListKind.NONE,
    ' so every stored election is returned as a clone.
    Return GetElectionDataArray(Date.MinValue)
  End Function
  ''' <summary>
  ''' 格納データの選挙構造体配列の取得
  ''' </summary>
  ''' <param name="isUseWorkKind">構造体配列要素比較時選挙区分を使用する場合Trueを指定</param>
  ''' <returns>処理成功時格納データの複製配列／失敗時要素０配列</returns>
  Public Function GetElectionDataArray(ByRef isUseWorkKind As Boolean) As ElectionData()
    If isUseWorkKind = False Then
      Return GetElectionDataArray()
    End If

    ' The sort works on the clones, so mElection keeps its load order.
    Dim resultDatas As ElectionData() = GetElectionDataArray()
    ' With False the load order is kept: execute day, then ID, then kind. With True the elements
    ' are compared by election work kind first, then by their own order (execute day, then ID).
    Call Array.Sort(resultDatas, Function(a, b) If(a.WorkKindCode = b.WorkKindCode, a.CompareTo(b), a.WorkKindCode.CompareTo(b.WorkKindCode)))
    Return resultDatas
  End Function
  ''' <summary>
  ''' 格納データの選挙構造体配列の取得
  ''' </summary>
  ''' <param name="datExecute">取得選挙執行日時</param>
  ''' <returns>処理成功時格納データの複製配列／失敗時要素０配列</returns>
  Public Function GetElectionDataArray(ByRef datExecute As Date) As ElectionData()
    Return GetElectionDataArray(datExecute, ElectionListKind.NONE)
  End Function
  ''' <summary>
  ''' 格納データの選挙構造体配列の取得
  ''' </summary>
  ''' <param name="datExecute">取得選挙執行日時</param>
  ''' <param name="intListKind">名簿区分</param>
  ''' <returns>処理成功時格納データの複製配列／失敗時要素０配列</returns>
  Public Function GetElectionDataArray(ByRef datExecute As Date, ByRef intListKind As ElectionListKind) As ElectionData()
    ' Only the date part of the argument is used, so any time of day in datExecute is ignored when
    ' matching ExecuteDay.
    Dim datExecuteDate As Date = datExecute.Date
    Dim intIndexTargets As New List(Of Integer)

    For i As Integer = 0 To mElection.Count - 1 Step 1
      Dim bolIsTarget As Boolean = True
      ' Date.MinValue means no date filter; any other value keeps only elections on that day.
      If datExecute <> Date.MinValue Then
        bolIsTarget = (mElection(i).ExecuteDay = datExecuteDate)
      End If

      If bolIsTarget = True Then
        ' ElectionListKind.NONE means no list-kind filter; an election is kept only when both
        ' filters pass.
        If intListKind <> ElectionListKind.NONE Then
          bolIsTarget = (mElection(i).ListCode = intListKind)
        End If
      End If

      If bolIsTarget = True Then
        intIndexTargets.Add(i)
      End If
    Next

    Dim elmResults() As ElectionData
    If intIndexTargets.Count > 0 Then
      ReDim elmResults(0 To intIndexTargets.Count - 1)
    Else
      ReDim elmResults(0 To -1)
    End If

    For i As Integer = 0 To intIndexTargets.Count - 1 Step 1
      ' Results are clones in load order.
      elmResults(i) = mElection(intIndexTargets(i)).Clone()
    Next

    Return elmResults
  End Function
  ''' <summary>
  ''' 指定選挙IDの選挙名称の取得
  ''' </summary>
  ''' <param name="intID">取得ID</param>
  ''' <returns>処理成功時該当選挙名称／失敗時空文字列</returns>
  Public Function GetElectionName(ByRef intID As Integer) As String
    Dim i As Integer = getElectionIndex(intID)
    ' An unknown ID gives an empty string, as in the two name lookups that follow.
    If i = intMisMatch Then
      Return String.Empty
    End If

    Return mElection(i).Name
  End Function
  ''' <summary>
  ''' 指定選挙IDの選挙正式名称の取得
  ''' </summary>
  ''' <param name="intID">取得ID</param>
  ''' <returns>処理成功時該当選挙正式名称／失敗時空文字列</returns>
  Public Function GetElectionOfficialName(ByRef intID As Integer) As String
    Dim i As Integer = getElectionIndex(intID)
    If i = intMisMatch Then
      Return String.Empty
    End If

    Return mElection(i).OfficialName
  End Function
  ''' <summary>
  ''' 指定選挙IDの選挙略称の取得
  ''' </summary>
  ''' <param name="intID">取得ID</param>
  ''' <returns>処理成功時該当選挙略称／失敗時空文字列</returns>
  Public Function GetElectionShortName(ByRef intID As Integer) As String
    Dim i As Integer = getElectionIndex(intID)
    If i = intMisMatch Then
      Return String.Empty
    End If

    Return mElection(i).ShortName
  End Function
#End Region

  ''' <summary>
  ''' データの登録
  ''' </summary>
  ''' <param name="dbOperate">登録データベースクラス</param>
  ''' <remarks>選挙情報テーブルデータの格納構造体への登録</remarks>
  Public Sub GetData(ByRef dbOperate As Database)
    ' Both checks throw before the cache is touched, so a failed precondition leaves the
    ' previously loaded data in place.
    If dbOperate Is Nothing Then
      Throw New ExceptionCommon("データベース接続用クラスが準備されていません。")
    End If

    If dbOperate.IsCreated = False Then
      Throw New ExceptionCommon("データベース接続が行われていません。")
    End If

    'グローバル変数キャッシュクリア
    mElection.Clear()
    mOnlyExecuteDay = Date.MinValue
    mOnlyListKindCode = String.Empty

    'ローカル変数初期化
    Dim tblElections As DataTable = Nothing
    Dim tblMasterKindList As DataTable = Nothing
    Dim tblMasterWorkKind As DataTable = Nothing
    Dim tblMasterListKind As DataTable = Nothing
    Dim resultEx As MessageDialogErrorException = Nothing

    Try
      'データテーブル取得
      Dim strSql As String = "SELECT * FROM [選挙情報] ORDER BY [執行日]ASC,[ID]ASC,[選挙種別]ASC;"
      ' This ORDER BY fixes the order of mElection, and so the order of every array this class
      ' returns.
      tblElections = dbOperate.GetDataTable(strSql)

      ' The three master queries alias their c_ columns to the names used below, so the
      ' DataTable.Select filters and the column reads can refer to them directly.
      strSql = "SELECT [c_key]AS[選挙種別],[c_wk]AS[選挙区分],[c_swk]AS[名簿区分],[c_data]AS[既定正式名],[c_seki]AS[既定一般名],[c_ad]AS[既定短縮名] FROM [選挙種別マスタ] ORDER BY [c_key]ASC;"
      tblMasterKindList = dbOperate.GetDataTable(strSql)

      strSql = "SELECT [c_key]AS[選挙区分],[c_data]AS[選挙区分名] FROM [選挙区分マスタ] ORDER BY [c_key]ASC;"
      tblMasterWorkKind = dbOperate.GetDataTable(strSql)

      strSql = "SELECT [c_key]AS[名簿区分],[c_data]AS[名簿区分名] FROM [名簿区分マスタ] ORDER BY [c_key]ASC;"
      tblMasterListKind = dbOperate.GetDataTable(strSql)

      'テーブル内容の構造体コピー
      For i As Integer = 0 To tblElections.Rows.Count - 1 Step 1
        Dim datElection As New ElectionData
        Dim rowsTarget() As DataRow = Nothing
        With datElection
          'ID取得
          .ID = getInteger(tblElections.Rows(i)("ID"))

          '選挙種別取得
          Try
            ' getInteger gives intMisMatch for a null or unparsable cell; a failed conversion to
            ' ElectionKind falls back to NONE.
            .KindCode = CType(getInteger(tblElections.Rows(i)("選挙種別")), ElectionKind)
          Catch ex As Exception
            .KindCode = ElectionKind.NONE
          End Try

          '執行日取得
          .ExecuteDay = getDate(tblElections.Rows(i)("執行日"))

          '選挙名取得
          .OfficialName = getString(tblElections.Rows(i)("選挙正式名称"))
          .Name = getString(tblElections.Rows(i)("選挙名称"))
          .ShortName = getString(tblElections.Rows(i)("選挙略称"))

          '公示日取得
          .PublicDay = getDate(tblElections.Rows(i)("公示告示日"))
          .OverseasDeliverStart = getDate(tblElections.Rows(i)("在外交付開始日"))
          .DeliverStart = getDate(tblElections.Rows(i)("交付開始日"))
          .DeliverEnd = getDate(tblElections.Rows(i)("交付終了日"))
          .AcceptStart = getDate(tblElections.Rows(i)("受理開始日"))
          .VoteStart = getDate(tblElections.Rows(i)("期日前開始日"))

          '選挙人名簿基準日取得
          .EntryDatum = getDate(tblElections.Rows(i)("登録基準日"))

          '年齢条件取得
          .VotingAge = getInteger(tblElections.Rows(i)("執行日満年齢"))
          ' A negative stored age is replaced by DEFAULT_VOTING_AGE (18).
          If .VotingAge < 0 Then
            .VotingAge = DEFAULT_VOTING_AGE
          End If

          '選挙区分情報取得
          Dim sqlSelectCondition As String = "[選挙種別]='" & AppGlobal.Format.ToStringNumber(CType(.KindCode, Integer), "00") & "'"
          rowsTarget = tblMasterKindList.Select(sqlSelectCondition)
          If rowsTarget IsNot Nothing Then
            If rowsTarget.Length > 0 Then
              Try
                .WorkKindCode = CType(getInteger(rowsTarget(0)("選挙区分")), ElectionWorkKind)
              Catch ex As Exception
                .WorkKindCode = ElectionWorkKind.NONE
              End Try

              Try
                .ListCode = CType(getInteger(rowsTarget(0)("名簿区分")), ElectionListKind)
              Catch ex As Exception
                .ListCode = ElectionListKind.NONE
              End Try

              .DefaultOfficialName = getString(rowsTarget(0)("既定正式名"))
              .DefaultName = getString(rowsTarget(0)("既定一般名"))
              .DefaultShortName = getString(rowsTarget(0)("既定短縮名"))

              ' The work-kind and list-kind keys are matched without padding; for example 3
              ' becomes '3'.
              sqlSelectCondition = "[選挙区分]='" & CType(.WorkKindCode, Integer).ToString & "'"
              rowsTarget = tblMasterWorkKind.Select(sqlSelectCondition)
              If rowsTarget IsNot Nothing Then
                If rowsTarget.Length > 0 Then
                  .WorkKindName = getString(rowsTarget(0)("選挙区分名"))
                End If
              End If

              sqlSelectCondition = "[名簿区分]='" & CType(.ListCode, Integer).ToString & "'"
              ' After this line rowsTarget holds the list-kind master rows, and the common
              ' list-kind tracking below reads 名簿区分 from them. When the kind-master lookup found
              ' nothing, rowsTarget still holds that empty result.
              rowsTarget = tblMasterListKind.Select(sqlSelectCondition)
              If rowsTarget IsNot Nothing Then
                If rowsTarget.Length > 0 Then
                  .ListName = getString(rowsTarget(0)("名簿区分名"))
                End If
              End If
            End If
          End If
        End With

        'システム取り扱い対象選挙なら
        Dim bolIsTarget As Boolean = False
        ' Only elections whose ListCode fits the system kind are kept; for example, in the 海区
        ' system only 海区 elections are added. Any other system keeps 通常 and 国民投票 elections.
        ' Rejected rows do not affect the two common-value fields either.
        Select Case AppGlobal.System.SystemData
          Case SystemDataKind.農業委員会
            bolIsTarget = (datElection.ListCode = ElectionListKind.農業委員会)
          Case SystemDataKind.海区
            bolIsTarget = (datElection.ListCode = ElectionListKind.海区)
          Case SystemDataKind.財産区
            bolIsTarget = (datElection.ListCode = ElectionListKind.財産区)
          Case SystemDataKind.土地改良区
            bolIsTarget = (datElection.ListCode = ElectionListKind.土地改良区)
          Case Else
            bolIsTarget = (datElection.ListCode = ElectionListKind.通常) Or (datElection.ListCode = ElectionListKind.国民投票)
        End Select

        If bolIsTarget = True Then
          mElection.Add(datElection)
        End If

        If bolIsTarget = True Then
          ' The first kept election sets the day. A later one on a different day resets it to
          ' Date.MinValue, which then stays: days A, A, B give MinValue, while A, A give A.
          If mElection.Count <= 1 Then
            '該当が１件目の場合
            mOnlyExecuteDay = datElection.ExecuteDay
          Else
            '２件目以降
            If mOnlyExecuteDay <> Date.MinValue Then
              '複数の執行日時が登録されている
              If mOnlyExecuteDay <> datElection.ExecuteDay Then
                mOnlyExecuteDay = Date.MinValue
              End If
            End If
          End If
        End If

        If bolIsTarget = True Then
          ' The common code is the 名簿区分 text of the list-kind master row. If the first kept
          ' election has no such row, the field stays empty for the whole load, because later rows
          ' only compare against a non-empty value. Later kept rows without a master row are left
          ' out of the comparison.
          If mElection.Count <= 1 Then
            '該当が１件目の場合
            If rowsTarget IsNot Nothing Then
              If rowsTarget.Length > 0 Then
                mOnlyListKindCode = getString(rowsTarget(0)("名簿区分"))
              End If
            End If
          Else
            '２件目以降
            If mOnlyListKindCode.Length > 0 Then
              If rowsTarget IsNot Nothing Then
                If rowsTarget.Length > 0 Then
                  Dim strListKind As String = getString(rowsTarget(0)("名簿区分"))
                  ' String.Equals is an ordinal, case-sensitive comparison; Option Compare Text
                  ' does not apply to it.
                  If mOnlyListKindCode.Equals(strListKind) = False Then
                    mOnlyListKindCode = String.Empty
                  End If
                End If
              End If
            End If
          End If
        End If
      Next
    Catch exEx As MessageDialogErrorException
      ' Dialog exceptions are kept as they are. Anything else is wrapped in ExceptionCommon with
      ' the original as inner exception, which the compiler lets resultEx hold, so the caller
      ' always receives a MessageDialogErrorException.
      resultEx = exEx
    Catch ex As Exception
      resultEx = New ExceptionCommon(ex.Message, ex)
    Finally
      ' The four tables are disposed whether or not the load failed.
      If tblElections IsNot Nothing Then
        tblElections.Dispose()
        tblElections = Nothing
      End If

      If tblMasterKindList IsNot Nothing Then
        tblMasterKindList.Dispose()
        tblMasterKindList = Nothing
      End If

      If tblMasterWorkKind IsNot Nothing Then
        tblMasterWorkKind.Dispose()
        tblMasterWorkKind = Nothing
      End If

      If tblMasterListKind IsNot Nothing Then
        tblMasterListKind.Dispose()
        tblMasterListKind = Nothing
      End If
    End Try

    '例外発生時処理
    If resultEx IsNot Nothing Then
      'グローバル変数キャッシュクリア
      mElection.Clear()
      ' On failure the partly filled list and the common values are cleared before rethrowing, so
      ' no half-loaded state remains.
      mOnlyExecuteDay = Date.MinValue
      mOnlyListKindCode = String.Empty

      Throw resultEx
    End If
  End Sub
#End Region

#Region "非公開関数"
  ''' <summary>
  ''' ID場所配列の取得
  ''' </summary>
  ''' <param name="intID">取得ID</param>
  ''' <returns>処理成功時取得ID場所／失敗時-2147483648</returns>
  Private Function getElectionIndex(ByRef intID As Integer) As Integer
    ' A linear scan: with duplicate IDs the first in load order wins. A missing ID returns the
    ' intMisMatch sentinel that the public lookups test for.
    For i As Integer = 0 To mElection.Count - 1 Step 1
      If mElection(i).ID = intID Then
        Return i
      End If
    Next

    Return intMisMatch
  End Function
  ''' <summary>
  ''' データテーブル値の日付変換
  ''' </summary>
  ''' <param name="objValue">変換対象値</param>
  Private Function getDate(ByRef objValue As Object) As Date
    ' Date.MinValue stands for "no date", both for DBNull and for values CDate cannot convert.
    If IsDBNull(objValue) Then
      Return Date.MinValue
    End If

    Dim datResult As Date
    Try
      datResult = CDate(objValue)
    Catch ex As Exception
      datResult = Date.MinValue
    End Try

    Return datResult
  End Function
  ''' <summary>
  ''' データテーブル値の数値変換
  ''' </summary>
  ''' <param name="objValue">変換対象値</param>
  ''' <returns>処理成功時変換値／失敗時-2147483648</returns>
  Private Function getInteger(ByRef objValue As Object) As Integer
    If IsDBNull(objValue) Then
      Return intMisMatch
    End If

    ' Integer.TryParse sets its out value to 0 on failure, so the result is set back to
    ' intMisMatch explicitly.
    Dim result As Integer = intMisMatch

    ' AppGlobal.Format's parser is used when it exists; otherwise Integer.TryParse parses with the
    ' current culture.
    If AppGlobal.Format Is Nothing Then
      If Integer.TryParse(objValue.ToString(), result) = False Then
        result = intMisMatch
      End If
    Else
      If AppGlobal.Format.TryParseInteger(objValue.ToString(), result) = False Then
        result = intMisMatch
      End If
    End If

    Return result
  End Function
  ''' <summary>
  ''' データテーブル値の文字列変換
  ''' </summary>
  ''' <param name="objValue">変換対象値</param>
  ''' <returns>処理成功時変換値／失敗時空文字列</returns>
  Private Function getString(ByRef objValue As Object) As String
    If IsDBNull(objValue) Then
      Return String.Empty
    End If

    Dim strResult As String
    Try
      ' A String cell is returned untrimmed. Any other type throws here and is converted with
      ' ToString and trimmed instead; for example an integer 5 gives "5".
      strResult = DirectCast(objValue, String)
    Catch ex As Exception
      strResult = objValue.ToString().Trim()
    End Try

    Return strResult
  End Function
#End Region

End Class
