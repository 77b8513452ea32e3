' Builds label print lines and loads a voter's change, admission-ticket and vote records for the
' accept forms derived from this class. getPrintLabelLine turns a voter row plus that voter's vote
' rows into up to seven text lines. It reads the label-item layout arrays, the sex and
' constituency masters and the NowDateTime timestamp held in the fields below, so these must be
' filled before labels are built. The three Get*Info functions each build SQL around a
' caller-supplied WHERE fragment. They share one retry loop that repeats a query only when the
' failure names a database index and SwitchAliveDatabase returns Yes.
Option Strict On
Option Explicit On
Partial Public Class FormBasisAcceptBase
    Inherits FormBasisContents
    ''' <summary>
    ''' Timestamp printed for the issue date and issue date-time label items; the label builder
    ''' reads it as it stands and does not refresh it.
    ''' </summary>
    Public NowDateTime As Date
    Public MstConstituency As Constituency
    ''' <summary>
    ''' Sex master searched linearly by Code; a voter whose sex code is not listed gets an empty sex
    ''' item.
    ''' </summary>
    Public Mst性別() As CodeItemInteger
    ''' <summary>
    ''' Item printed at each label line index; its length limits how many of the seven lines are
    ''' filled.
    ''' </summary>
    Public Mstラベル出力項目() As LabelItem
    ''' <summary>
    ''' Second item per line index, read at the same index as the primary array and appended to that
    ''' line after a space.
    ''' </summary>
    Public Mstラベル出力項目追記() As LabelItem
    ''' <summary>
    ''' 汎用印刷ライブラリ用に印字項目を編集して返す
    ''' </summary>
    ''' <param name="datVoter"></param>
    ''' <param name="datVoteInfo"></param>
    ''' <param name="intElectionID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getPrintLabelLine(ByRef datVoter As DataRow, ByRef datVoteInfo As DataTable, ByRef intElectionID As Integer, ByRef strElectonName As String, ByRef strElectonNameShort As String) As String()
        ' Cleared by the barcode or list-number items when they produce no text, or by any
        ' exception; once false, both loops stop and the function returns Nothing.
        Dim bolOk As Boolean = True
        ' Upper bound 6 gives seven lines, indices 0 to 6.
        Dim strLine(6) As String
        Dim item As LabelItem, i As Integer
        Dim elec As ElectionData
        Dim datR() As DataRow
        Dim strR As String
        For ln As Integer = 0 To strLine.Length - 1
            strLine(ln) = ""
            ' Lines past the end of the primary item array stay "" and later become a single
            ' space.
            If ln < Mstラベル出力項目.Length Then
                ' Pass 0 uses the primary item and pass 1 the appended item for the same line.
                For m As Integer = 0 To 1
                    If m = 0 Then
                        item = Mstラベル出力項目(ln)
                    Else
                        item = Mstラベル出力項目追記(ln)
                    End If
                    Try
                        elec = AppGlobal.Election.GetElectionData(intElectionID)
                        ' Keeps only this election's rows that have no cancellation time; the item
                        ' cases below read only the first match, so its order follows the table's
                        ' sort.
                        datR = datVoteInfo.Select("[選挙ID]=" & intElectionID.ToString & " AND [取消日時] IS NULL") '取消以外のデータ
                        strR = ""
                        Select Case item
                            Case LabelItem.None
                            Case LabelItem.バーコード
                                strR = getBarcodeText(datVoter, intElectionID)
                                ' An empty barcode makes the whole label fail rather than printing
                                ' without it.
                                bolOk = (strR.Length > 0)
                            Case LabelItem.漢字氏名
                                strR = GetString(datVoter("漢字氏名")).Trim
                            Case LabelItem.カナ氏名半角
                                strR = StrConv(GetString(datVoter("カナ氏名")).Trim, VbStrConv.Narrow Or VbStrConv.Katakana)
                            Case LabelItem.カナ氏名全角
                                strR = StrConv(GetString(datVoter("カナ氏名")).Trim, VbStrConv.Wide Or VbStrConv.Katakana)
                            Case LabelItem.生年月日
                                strR = GetDateIntJP(datVoter("生年月日")).Trim
                            Case LabelItem.名簿番号
                                strR = GetListNumberText(datVoter, True)
                                bolOk = (strR.Length > 0)
                            Case LabelItem.選挙名称
                                '出力する選挙種別の名称
                                If strElectonName Is Nothing Then
                                    strR = elec.Name
                                Else
                                    strR = strElectonName
                                End If
                            Case LabelItem.投票事由
                                If datR.Length > 0 Then
                                    strR = GetString(datR(0)("投票事由T")).Trim
                                End If

                            Case LabelItem.投票区名
                                strR = MstConstituency.GetPollsName(GetString(datVoter("投票区コード")))

                            ' All four sex items first look up the master text; the three
                            ' abbreviated forms then overwrite it, e.g. code 2 gives "F" for MF,
                            ' "W" for MW and "2" for the numeric form, and codes other than 1 or 2
                            ' give "".
                            Case LabelItem.性別漢字, LabelItem.性別MW表記, LabelItem.性別MF表記, LabelItem.性別12表記
                                Dim sx As Integer = GetInteger(datVoter("性別"))
                                For c As Integer = 0 To Mst性別.Length - 1
                                    If sx = Mst性別(c).Code Then
                                        strR = Mst性別(c).Text
                                        '略称表記を変換
                                        Select Case item
                                            Case LabelItem.性別MF表記
                                                Select Case sx
                                                    Case 1
                                                        strR = "M"
                                                    Case 2
                                                        strR = "F"
                                                    Case Else
                                                        strR = ""
                                                End Select
                                            Case LabelItem.性別MW表記
                                                Select Case sx
                                                    Case 1
                                                        strR = "M"
                                                    Case 2
                                                        strR = "W"
                                                    Case Else
                                                        strR = ""
                                                End Select
                                            Case LabelItem.性別12表記
                                                Select Case sx
                                                    Case 1, 2
                                                        strR = sx.ToString
                                                    Case Else
                                                        strR = ""
                                                End Select
                                        End Select
                                        Exit For
                                    End If
                                Next

                            Case LabelItem.選挙管理委員会名
                                Dim wardn As String = ""
                                ' The ward name is used only when the setting is on and there is
                                ' more than one ward; otherwise, or if the lookup returns nothing,
                                ' the local name is used. Either way the committee suffix is
                                ' appended.
                                If AppGlobal.System.WordCommitieOnLabel And MstConstituency.CountWard > 1 Then
                                    '区名を出力する設定でかつ区が複数のみ
                                    wardn = MstConstituency.GetWardNameFromPolls(GetString(datVoter("投票区コード")))
                                End If
                                If String.IsNullOrEmpty(wardn) Then
                                    wardn = AppGlobal.System.LocalName
                                End If
                                strR = wardn & "選挙管理委員会"

                            Case LabelItem.施設管理番号
                                If datR.Length > 0 Then
                                    strR = GetString(datR(0)("不在施設番号"))
                                Else
                                    ' With no active vote row this item prints " - " rather than
                                    ' staying empty.
                                    strR = " - "
                                End If

                            Case LabelItem.選挙短縮名
                                If strElectonNameShort Is Nothing Then
                                    strR = elec.ShortName
                                Else
                                    strR = strElectonNameShort
                                End If
                            Case LabelItem.施設名
                                If datR.Length > 0 Then
                                    strR = GetString(datR(0)("不在施設番号T"))
                                End If

                            Case LabelItem.発行日時
                                strR = AppGlobal.Format.ToJP(NowDateTime, "gy.M.d HH:mm:ss", EraNameTextKind.UPPER)

                            Case LabelItem.発行場所
                                strR = MstConstituency.GetAcceptName(AppGlobal.Terminal.AcceptPlaceCode)

                            Case LabelItem.市区町村名
                                strR = AppGlobal.System.LocalName

                            Case LabelItem.選挙管理委員長名
                                strR = MstConstituency.GetChairpersonNameFromPolls(GetString(datVoter("投票区コード")))
                            Case LabelItem.選挙区名
                                strR = MstConstituency.GetConstituencyNameFromPolls(elec.KindCode, GetString(datVoter("投票区コード")))
                            Case LabelItem.半角空白
                                strR = " "
                            Case LabelItem.発行日付
                                strR = AppGlobal.Format.ToJP(NowDateTime, "gy.M.d", EraNameTextKind.UPPER)

                            Case LabelItem.投票方法
                                If datR.Length > 0 Then
                                    strR = GetString(datR(0)("投票方法T")).Trim
                                End If
                            Case LabelItem.人数カウンタ
                                If datR.Length > 0 Then
                                    strR = GetString(datR(0)("カウンタ")).Trim
                                End If
                            Case LabelItem.請求方法
                                If datR.Length > 0 Then
                                    strR = GetString(datR(0)("不在請求方法T")).Trim
                                End If
                            Case LabelItem.投票所名称
                                strR = MstConstituency.GetPollsPlaceName(GetString(datVoter("投票区コード")))
                        End Select
                        ' Empty results leave the line unchanged, so an empty appended item does
                        ' not add a stray space.
                        If strR.Length > 0 Then
                            ' Each item is cut to 30 characters; a 35-character name keeps its
                            ' first 30. The check is per item, so a line joined from two items can
                            ' reach 61 characters.
                            If strR.Length > 30 Then    '念のため出力文字数を制限
                                strR = strR.Remove(30)
                            End If
                            ' On pass 1 the text is appended only if pass 0 put something on the
                            ' line; otherwise the appended item stands alone.
                            If m = 1 And strLine(ln).Length > 0 Then
                                '2行目で同じ行目に設定されている項目がある
                                strLine(ln) &= " " & strR
                            Else
                                strLine(ln) = strR
                            End If
                        End If

                    Catch ex As Exception
                        ' Any error in building an item is shown to the user and fails the whole
                        ' label.
                        ShowErrorBox(AppGlobal.User, "ラベル印刷用の情報設定中にエラーが発生しました。", ex)
                        bolOk = False
                    End Try
                    If bolOk = False Then Exit For
                Next
            End If
            If bolOk = False Then Exit For
        Next
        If bolOk Then
            ' Lines left empty are set to a single space, so every returned line has at least one
            ' character.
            For i = 0 To strLine.Length - 1
                If strLine(i) Is Nothing Then
                    strLine(i) = " "
                ElseIf strLine(i).Length < 1 Then
                    strLine(i) = " "
                End If
            Next
        End If
        If bolOk = False Then strLine = Nothing
        Return strLine
    End Function
    ''' <summary>
    ''' 異動情報の取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetVoterChangeInfo(ByRef strSqlWhereKey As String) As DataTable
        Dim datChanges As DataTable
        ' The change-reason master columns are left-joined, so change rows with no matching code
        ' still return, with Nothing in those columns.
        Dim sqlCmd As String = "SELECT d.*,m.[名称],m.[短縮名],m.[抄本表記]"
        ' Adds an always-null 転入日 column so the result has that column.
        sqlCmd &= ",NULL AS [転入日]"
        sqlCmd &= " FROM [選挙人異動情報] d LEFT OUTER JOIN [異動事由コードマスタ] m"
        sqlCmd &= " ON d.[名簿区分]=m.[名簿区分] AND d.[異動事由種別]=m.[異動事由種別] AND d.[異動事由コード]=m.[異動事由コード]"
        '    ↓ 指定可能であれば異動日順に降順、処理できる場合、最後の処理を最優先で表示するため処理日, 
        '　　　　　　異動事由コードマスタの優先順位で並べ替え
        sqlCmd &= " WHERE " & strSqlWhereKey & " ORDER BY d.[異動日]DESC,d.[異動届出日]DESC,d.[異動処理日]DESC,m.[優先順位]ASC;"
        datChanges = Nothing
        Dim intErrNo As Integer
        Dim bolSuccess As Boolean
        ' The loop reruns the query only when the error carries a database index and
        ' SwitchAliveDatabase returns Yes; other exceptions end it with Nothing returned.
        Do
            bolSuccess = True
            ' MinValue marks that no database index was reported, which blocks a retry.
            intErrNo = Integer.MinValue
            Try
                datChanges = AppGlobal.DB.GetDataTable(sqlCmd)
                ' Runs inside the Try, so a failure here also discards the table and may trigger a
                ' retry.
                ChangePenalty(datChanges)
                ' Leaves the Try with bolSuccess still true; the Finally block then keeps the
                ' table.
                Exit Try
            Catch ex As MessageDialogErrorException
                ShowErrorBox(AppGlobal.User, "情報の検索中にエラーが発生しました。", ex, sqlCmd)
                bolSuccess = False
                intErrNo = ex.DatabaseIndex
            Catch ex As Exception
                ShowErrorBox(AppGlobal.User, "検索中にエラーが発生しました。", ex, sqlCmd)
                bolSuccess = False
            Finally
                ' Only a failed pass disposes the table, so no partly processed table is returned.
                If Not bolSuccess AndAlso datChanges IsNot Nothing Then
                    datChanges.Dispose()
                    datChanges = Nothing
                End If
            End Try
        Loop While Not bolSuccess AndAlso (intErrNo <> Integer.MinValue AndAlso SwitchAliveDatabase(intErrNo) = Windows.Forms.DialogResult.Yes)
        Return datChanges
    End Function
    ''' <summary>
    ''' 処罰文字置換
    ''' </summary>
    ''' <param name="pChanges"></param>
    ''' <remarks></remarks>
    Protected Sub ChangePenalty(ByRef pChanges As DataTable)
        ' Does nothing unless the replacement setting is on; when it is, every row's 名称 is
        ' checked.
        If AppGlobal.System.ReplacePenalty Then
            For i As Integer = 0 To pChanges.Rows.Count - 1
                Dim name As String = GetString(pChanges.Rows(i)("名称"))
                ' Only the first matching notation is replaced: half-width digits, then full-width
                ' digits, then kanji numerals. A name holding two notations keeps the later ones,
                ' while Replace changes every occurrence of the matched form.
                If name.IndexOf("11条") >= 0 Then
                    pChanges.Rows(i)("名称") = name.Replace("11条", AppGlobal.System.ReplacePenaltyText)
                ElseIf name.IndexOf("１１条") >= 0 Then
                    pChanges.Rows(i)("名称") = name.Replace("１１条", AppGlobal.System.ReplacePenaltyText)
                ElseIf name.IndexOf("十一条") >= 0 Then
                    pChanges.Rows(i)("名称") = name.Replace("十一条", AppGlobal.System.ReplacePenaltyText)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    '''環境設定：表示設定から状態を参照 選挙人入場券情報を返す
    ''' </summary>
    ''' <param name="strSqlWhereKey">抽出キー条件</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetVoterTicketInfo(ByRef strSqlWhereKey As String) As DataTable
        ' Both reason masters are key/value tables; their c_data values come back as the 入場券返送理由T
        ' and 入場券再発行理由T columns.
        Dim sql As String = "SELECT d.*,m0.[c_data]AS[入場券返送理由T],m1.[c_data]AS[入場券再発行理由T]"
        sql &= " FROM ([入場券返送情報] d LEFT OUTER JOIN [入場券返送理由マスタ] m0 ON d.[入場券返送理由]=m0.[c_key]"
        ' The first join is parenthesized before the second LEFT OUTER JOIN is chained on. Rows
        ' with unknown reason codes still return, with null text columns.
        sql &= ")LEFT OUTER JOIN [入場券再発行理由マスタ] m1 ON d.[入場券再発行理由]=m1.[c_key]"
        ' Sorted oldest return date first, then by inquiry date.
        sql &= " WHERE " & strSqlWhereKey & " ORDER BY d.[入場券返送日]ASC,d.[問い合わせ日]ASC;"
        Dim dt As DataTable = Nothing
        Dim intErrNo As Integer
        Dim bolSuccess As Boolean
        ' Uses the same retry rule as the change-info query: only errors that name a database
        ' index, confirmed with Yes, run the query again.
        Do
            bolSuccess = True
            intErrNo = Integer.MinValue
            Try
                dt = AppGlobal.DB.GetDataTable(sql)
                Exit Try
            Catch ex As MessageDialogErrorException
                ShowErrorBox(AppGlobal.User, "情報の検索中にエラーが発生しました。", ex, sql)
                bolSuccess = False
                intErrNo = ex.DatabaseIndex
            Catch ex As Exception
                ShowErrorBox(AppGlobal.User, "検索中にエラーが発生しました。", ex, sql)
                bolSuccess = False
            Finally
                If Not bolSuccess AndAlso dt IsNot Nothing Then
                    dt.Dispose()
                    dt = Nothing
                End If
            End Try
        Loop While Not bolSuccess AndAlso (intErrNo <> Integer.MinValue AndAlso SwitchAliveDatabase(intErrNo) = Windows.Forms.DialogResult.Yes)
        Return dt
    End Function
    ''' <summary>
    ''' 投票情報の取得()
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetVoterVoteInfo(ByRef strSqlWhereKey As String) As DataTable
        ' Sorted by election ID ascending and processing ID descending, so within an election the
        ' highest processing ID comes first.
        Dim sql As String = "SELECT d.* FROM [投票情報] d WHERE " & strSqlWhereKey & " ORDER BY d.[選挙ID]ASC,d.[処理ID]DESC;"
        Dim dt As DataTable = Nothing
        Dim intErrNo As Integer
        Dim bolSuccess As Boolean
        Do
            bolSuccess = True
            intErrNo = Integer.MinValue
            Try
                dt = AppGlobal.DB.GetDataTable(sql)
                ' Runs inside the Try with a True flag, so a failure while adding the name columns
                ' disposes the table as well.
                GetVoterVoteInfoSetNameColumns(dt, True)
                Exit Try
            Catch ex As MessageDialogErrorException
                ShowErrorBox(AppGlobal.User, "情報の検索中にエラーが発生しました。", ex, sql)
                bolSuccess = False
                intErrNo = ex.DatabaseIndex
            Catch ex As Exception
                ShowErrorBox(AppGlobal.User, "検索中にエラーが発生しました。", ex, sql)
                bolSuccess = False
            Finally
                ' Disposes the table on a failed pass; the loop condition then decides whether the
                ' query runs again.
                If Not bolSuccess AndAlso dt IsNot Nothing Then
                    dt.Dispose()
                    dt = Nothing
                End If
            End Try
        Loop While Not bolSuccess AndAlso (intErrNo <> Integer.MinValue AndAlso SwitchAliveDatabase(intErrNo) = Windows.Forms.DialogResult.Yes)
        Return dt
    End Function
End Class
