' Backs a form that edits a voter's personal record and its list of movement (異動) entries.
' initPersonInfoDGV builds PersonInfoDGV: column 0 holds the row titles, column 1 the stored
' values and column 2 a typed editable cell per row, with the combo cells bound to the master
' tables below, so those tables and mPersonInfoTitleTBL must be loaded first. updateGetEditDetails
' compares the before and after columns of PersonInfoDGV and ChangePersonDGV, the householder
' checkbox and the colour-marked cells of ChangeInfoDGV, and builds a readable change summary.
' checkChangeInsOrUpd reads the key values from PersonInfoDGV rows 0–2 of column 2. It then gives
' each unmarked movement row an add/update code by counting matching rows in 選挙人異動情報. Option
' Compare Text makes the `=` string comparisons here ignore case; `.Equals` calls are not
' affected.
Option Compare Text

Imports System.Data.Common

Partial Public Class 情報修正_個人情報修正

    '個人情報項目名称

    'Gコード用データフラグ

    '表示用名称マスタ
    Private mNameListMaster As DataTable
    ''' <summary>
    ''' Together with mNameListMaster above, these tables become the DataSource of the combo cells
    ''' in initPersonInfoDGV, so each needs "Code" and "Text" columns. The combo cell's Value holds
    ''' the Code, and its formatted value shows the Text.
    ''' </summary>
    Private mSexMaster As DataTable
    Private mVoteMaster As DataTable
    Private mCountryMaster As DataTable
    Private mVotorAttrMaster As DataTable
    Private mQualificationMaster As DataTable
    Private mEditReasonMaster As DataTable

    '操作モード
    Private mbInsertMode As Boolean

    '検索キー
    Private mKeyPersonNo As Long
    ''' <summary>
    ''' With mKeyPersonNo above and the execute date below, this forms the key of the loaded record.
    ''' checkChangeInsOrUpd queries the existing movements only when all three equal its arguments.
    ''' Under Option Compare Text, the list code match ignores case.
    ''' </summary>
    Private mKeyListDivide As String
    Private mKeyExecuteDate As DateTime


    ''' <summary>
    ''' 異動情報追加・更新・削除設定処理：
    ''' 項目変更された個人情報を修正し、異動情報テーブルコントロール用データテーブルにレコードを１件設定する
    ''' </summary>
    ''' <param name="wChange">異動情報データテーブル　引数は空の状態のデータテーブル</param>
    ''' <param name="wKeyPersonal">選挙人個人番号</param>
    ''' <param name="wKeyListCode">名簿区分</param>
    ''' <param name="wKeyExecute">執行日</param>
    ''' <returns>True:完了　False:失敗</returns>
    ''' <remarks></remarks>
    Private Function checkChangeInsOrUpd(ByRef wChange As DataTable, _
                                         ByVal wKeyPersonal As Long, _
                                         ByVal wKeyListCode As String, _
                                         ByVal wKeyExecute As Date) As Boolean

        ' Only element 0 is used for the queries, but every element returned is disposed after the
        ' Try.
        Dim odc() As DbCommand = Nothing
        ' Becomes False only when an exception is caught. Rows classified before the exception
        ' keep their new codes.
        Dim bRet As Boolean = True

        ' Declared outside the Try so that the SQL text being run when an exception occurs can be
        ' shown by ShowErrorBox.
        Dim sSQL As String = ""
        Try
            ' The connection is opened before GetDataCommand. It is closed after the Try whether
            ' or not an error occurred, because both Catch blocks absorb the exception.
            AppGlobal.DB.OpenConnection(False)

            odc = AppGlobal.DB.GetDataCommand()

            Dim wRow As DataRow
            Dim wValue As String

            ' Results are written back into wChange's rows. Rows whose 追加・更新・削除設定 is already set
            ' are left untouched, so only new, unclassified rows get a code.
            For i As Integer = 0 To wChange.Rows.Count - 1

                wRow = wChange.Rows(i)
                wValue = GetString(wRow("追加・更新・削除設定"))
                If wValue = String.Empty Then
                    ' In insert mode nothing exists yet, so every unset row is marked as an
                    ' addition ("1"/"1") without querying.
                    If (mbInsertMode = True) Then
                        wChange.Rows(i)("異動修正区分") = "1" '基本情報が変更
                        wChange.Rows(i)("追加・更新・削除設定") = "1"
                    Else
                        ' All three keys must match the loaded record; otherwise the row is
                        ' treated as an addition in the Else branch. `And` evaluates all three
                        ' comparisons, with no short-circuit.
                        If (wKeyPersonal = mKeyPersonNo) And (wKeyListCode = mKeyListDivide) And (wKeyExecute = mKeyExecuteDate) Then
                            ' Person number, list code and execute date come from column 2, rows
                            ' 0–2, of PersonInfoDGV. The reason kind, reason code, filing date and
                            ' movement date come from the row. ToSqlNumericLiteral throws on an
                            ' empty or non-numeric value, which lands in the generic Catch and
                            ' makes the result False.
                            sSQL = "SELECT COUNT(*) FROM 選挙人異動情報 WHERE 個人番号=" & ToSqlNumericLiteral(CStr(PersonInfoDGV(2, 0).Value)) _
                                & " AND 名簿区分=" & GetSqlStringValue(CStr(PersonInfoDGV(2, 1).Value)) _
                                & " AND 執行日=" & GetSqlDayValue(AppGlobal.Format.ParseDate(CStr(PersonInfoDGV(2, 2).Value))) _
                                & " AND 異動事由種別=" & ToSqlNumericLiteral(GetString(wChange.Rows(i)("異動事由種別"))) _
                                & " AND 異動事由コード=" & ToSqlNumericLiteral(GetString(wChange.Rows(i)("異動事由コード"))) _
                                & " AND 異動届出日=" & ToSqlNumericLiteral(GetString(wChange.Rows(i)("異動届出日"))) _
                                & " AND 異動日=" & ToSqlNumericLiteral(GetString(wChange.Rows(i)("異動日"))) & " ; "
                            odc(0).CommandText = sSQL
                            ' A row with identical reason and both dates already exists. It is
                            ' marked "0" with an empty 異動修正区分, so no new movement is registered.
                            If CInt(odc(0).ExecuteScalar) > 0 Then
                                '異動の更新[新しい異動データは登録しない]
                                wChange.Rows(i)("異動修正区分") = ""
                                wChange.Rows(i)("追加・更新・削除設定") = "0"

                            Else

                                ' The same query without the two date conditions. A hit means the
                                ' same reason exists with different dates, so the row gets "2"; no
                                ' hit means a new reason, so it gets "1".
                                sSQL = "SELECT COUNT(*) FROM 選挙人異動情報 WHERE 個人番号=" & ToSqlNumericLiteral(CStr(PersonInfoDGV(2, 0).Value)) _
                                & " AND 名簿区分=" & GetSqlStringValue(CStr(PersonInfoDGV(2, 1).Value)) _
                                & " AND 執行日=" & GetSqlDayValue(AppGlobal.Format.ParseDate(CStr(PersonInfoDGV(2, 2).Value))) _
                                & " AND 異動事由種別=" & ToSqlNumericLiteral(GetString(wChange.Rows(i)("異動事由種別"))) _
                                & " AND 異動事由コード=" & ToSqlNumericLiteral(GetString(wChange.Rows(i)("異動事由コード"))) & " ; "
                                odc(0).CommandText = sSQL
                                If CInt(odc(0).ExecuteScalar) > 0 Then
                                    wChange.Rows(i)("異動修正区分") = "1"
                                    wChange.Rows(i)("追加・更新・削除設定") = "2"  '同一異動事由、異なる異動日
                                Else
                                    wChange.Rows(i)("異動修正区分") = "1"
                                    wChange.Rows(i)("追加・更新・削除設定") = "1"  '追加、新しい事由

                                End If

                            End If
                        Else

                            '該当bPersonalNoと該当eListCodeと該当dExecuteDateが異なるため"1"　　'異なる異動日、現在の異動日以下
                            wChange.Rows(i)("異動修正区分") = "1"
                            wChange.Rows(i)("追加・更新・削除設定") = "1"

                        End If
                    End If
                End If
            Next

        Catch E As MessageDialogErrorException
            ' This specific exception type must stay ahead of the generic Catch, or this block
            ' would never be reached. Both blocks report the failing SQL and set False.
            Call ShowErrorBox(AppGlobal.User, "個人情報・異動情報の登録/更新中にエラーが発生しました。", E, sSQL)
            bRet = False

        Catch Ex As Exception
            Call ShowErrorBox(AppGlobal.User, "登録/更新中にエラーが発生しました。", Ex, sSQL)
            bRet = False

        End Try

        ' Runs after both success and failure, because neither Catch rethrows.
        If AppGlobal.DB.IsOpened Then AppGlobal.DB.CloseConnection(False)

        ' Each command is disposed and cleared, then the array reference is cleared.
        If odc IsNot Nothing Then
            For i As Integer = 0 To odc.Length - 1
                odc(i).Dispose()
                odc(i) = Nothing
            Next
            odc = Nothing
        End If

        Return bRet

    End Function

    ''' <summary>
    ''' 数値文字列をSQLの数値リテラルに変換する
    ''' </summary>
    Private Shared Function ToSqlNumericLiteral(ByVal value As String) As String
        ' NumberStyles.Number accepts surrounding whitespace, a leading or trailing sign, a
        ' decimal point and thousands separators in invariant form; " 1,234.50 " becomes
        ' "1234.50", because Decimal keeps the scale. The output holds only digits, an optional
        ' minus and a point. An empty string throws FormatException.
        Return Decimal.Parse(value, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture) _
            .ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' 個人情報・家族情報編集内容取得
    ''' </summary>
    ''' <returns>情報内容([個人情報][家族情報])</returns>
    ''' <remarks></remarks>
    Private Function updateGetEditDetails() As String
        ' Slot 0 collects PersonInfoDGV plus the householder change, slot 1 collects
        ' ChangePersonDGV, and slot 2 collects the ChangeInfoDGV cells. Slots are joined in that
        ' order.
        Dim ary(2) As String
        Dim sRet As String

        ary(0) = String.Empty
        ary(1) = String.Empty
        ary(2) = String.Empty

        '編集中のデータが残っている場合、Commit
        Me.PersonInfoDGV.CommitEdit(Nothing)
        Me.ChangePersonDGV.CommitEdit(Nothing)
        Me.ChangeInfoDGV.CommitEdit(Nothing)

        '-----------------------------------------------
        '個人情報・家族情報編集内容取得
        '-----------------------------------------------
        For sectionNo As Integer = 0 To 1
            'グリッドを選択
            Dim grid As DataGridView
            ' sectionNo picks both the grid and the ary slot that receives its text.
            If sectionNo = 0 Then
                grid = Me.PersonInfoDGV
            Else
                grid = Me.ChangePersonDGV
            End If
            'データ取得

            For Each r As DataGridViewRow In grid.Rows
                Dim pTitleName As String
                Dim beforeText As String
                Dim afterText As String

                ' If any row's before-value cell has the key fore colour, the whole method returns
                ' an empty string at once, discarding text already collected from earlier rows.
                If (r.Cells(1).Style.ForeColor.Equals(CELL_FORECOLOR_KEY)) Then
                    Return String.Empty
                Else
                    pTitleName = r.Cells(0).Value
                    beforeText = r.Cells(1).Value
                    ' EditedFormattedValue gives the displayed text, so for combo rows the summary
                    ' shows the Text column, not the Code.
                    afterText = r.Cells(2).EditedFormattedValue
                    If beforeText Is Nothing Then beforeText = String.Empty
                    If afterText Is Nothing Then afterText = String.Empty
                    ' String.Equals is ordinal and case-sensitive, so "abc" against "ABC" is
                    ' reported as a change. Nothing and empty are normalised beforehand, so they
                    ' compare equal. "(設定なし)" is substituted only after the comparison, for
                    ' display.
                    If beforeText.Equals(afterText) = False Then
                        If String.IsNullOrEmpty(beforeText) Then beforeText = "(設定なし)"
                        If String.IsNullOrEmpty(afterText) Then afterText = "(設定なし)"
                        ' Each change adds a newline, a full-width space, 【title】, another
                        ' newline, two full-width spaces, then "before → after".
                        ary(sectionNo) = ary(sectionNo) & vbNewLine & "　【" & pTitleName & "】" & vbNewLine & _
                                                             "　　" & beforeText & " → " & afterText
                    End If
                End If

            Next

        Next

        '世帯主
        If (Me.ChkHouseHolder.Visible) Then
            Dim pTitleName As String
            Dim beforeText As String
            Dim afterText As String

            pTitleName = "世帯主"
            beforeText = "(設定なし)"
            afterText = "(設定なし)"

            ' mHouseHolderFlg_BK holds the state before editing and the checkbox holds the current
            ' state. This is compared only while the checkbox is visible.
            If mHouseHolderFlg_BK = True Then beforeText = "(設定あり)"
            If Me.ChkHouseHolder.Checked = True Then afterText = "(設定あり)"

            If beforeText.Equals(afterText) = False Then
                ary(0) = ary(0) & vbNewLine & "　【" & pTitleName & "】" & vbNewLine & _
                                     "　　" & beforeText & " → " & afterText
            End If

        End If

        '異動内容
        For Each r As DataGridViewRow In ChangeInfoDGV.Rows

            Dim sName As String
            Dim cellBackColor As System.Drawing.Color
            '異動項目名
            sName = CStr(r.Cells(1).Value)
            'チェックボックス
            cellBackColor = r.Cells(2).Style.BackColor
            ' A change is detected only from the cell's back colour, not by comparing values. A
            ' changed cell without CELL_BACKCOLOR_EDITED is not reported.
            If cellBackColor.Equals(CELL_BACKCOLOR_EDITED) Then
                ' The check cell's displayed value is converted to Boolean: True gives 設定あり and
                ' False gives 設定なし.
                If CBool(r.Cells(2).EditedFormattedValue) Then
                    ary(2) = ary(2) & vbNewLine & "　【" & sName & "】 → 設定あり"
                Else
                    ary(2) = ary(2) & vbNewLine & "　【" & sName & "】 → 設定なし"
                End If
            End If

            '異動届出日
            cellBackColor = r.Cells(3).Style.BackColor
            If cellBackColor.Equals(CELL_BACKCOLOR_EDITED) Then
                ' An empty edited date is reported as "(設定なし)".
                Dim cellText As String = CStr(r.Cells(3).EditedFormattedValue)
                If String.IsNullOrEmpty(cellText) Then cellText = "(設定なし)"
                ary(2) = ary(2) & vbNewLine & "　【" & sName & " 異動届出日】 → " & cellText
            End If
            '異動日
            cellBackColor = r.Cells(4).Style.BackColor
            If cellBackColor.Equals(CELL_BACKCOLOR_EDITED) Then
                Dim cellText As String = CStr(r.Cells(4).EditedFormattedValue)
                If String.IsNullOrEmpty(cellText) Then cellText = "(設定なし)"
                ary(2) = ary(2) & vbNewLine & "　【" & sName & " 異動日】 → " & cellText
            End If
        Next

        sRet = String.Empty
        ' Non-empty slots are joined, each preceded by a newline. If, for example, only slot 2 has
        ' text, the result is the header, a newline, then slot 2, which itself starts with a
        ' newline. With no changes the result stays empty and gets no header.
        For i As Integer = 0 To ary.Length - 1
            If String.IsNullOrEmpty(ary(i)) = False Then
                sRet = sRet & vbNewLine & ary(i)
            End If
        Next
        If String.IsNullOrEmpty(sRet) = False Then
            sRet = "以下の通り変更されています。" & sRet
        End If

        updateGetEditDetails = sRet

    End Function

    ''' <summary>
    ''' 個人情報データグリッドビュー初期化処理
    ''' </summary>
    ''' <returns>常時True</returns>
    ''' <remarks></remarks>
    Private Function initPersonInfoDGV() As Boolean


        ' Setting the row count to 0 first drops the existing rows and any typed cells put in
        ' them, so the rows are rebuilt fresh. There is one row per title, and the header cells
        ' are numbered from 1.
        Me.PersonInfoDGV.RowCount = 0
        Me.PersonInfoDGV.RowCount = mPersonInfoTitleTBL.Length

        For iRow As Integer = 0 To mPersonInfoTitleTBL.Length - 1
            Me.PersonInfoDGV.Rows(iRow).HeaderCell.Value = CStr(iRow + 1)

            PersonInfoDGV(0, iRow).Value = mPersonInfoTitleTBL(iRow)

        Next


        ' Column 2 cells are replaced by index 0–39. mPersonInfoTitleTBL must therefore have at
        ' least 40 entries, or Item(2, n) and Rows(35..39) throw ArgumentOutOfRangeException.
        Dim dtxt As DataGridViewTextBoxCell

        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 11
        ' Row 0 is read back by checkChangeInsOrUpd as the person number and passed through
        ' ToSqlNumericLiteral, so its text must be numeric.
        PersonInfoDGV.Item(2, 0) = dtxt
        dtxt.ReadOnly = False

        '{"","選挙人名簿",""}, 'eListCodeName string
        Dim nCombo As New DataGridViewComboBoxCell
        nCombo.DataSource = mNameListMaster
        nCombo.ValueMember = "Code"
        nCombo.DisplayMember = "Text"
        ' Row 1 is the list code: checkChangeInsOrUpd passes this combo's Value (the Code) to the
        ' SQL as a string literal.
        PersonInfoDGV.Item(2, 1) = nCombo
        nCombo.ReadOnly = False

        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 11
        ' Row 2 is parsed with AppGlobal.Format.ParseDate in checkChangeInsOrUpd and becomes the
        ' execute-date condition.
        PersonInfoDGV.Item(2, 2) = dtxt
        dtxt.ReadOnly = False
        '{"","カタカナ",""}, 'fFuriganaName
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 80
        PersonInfoDGV.Item(2, 3) = dtxt
        dtxt.ReadOnly = False

        '{"","氏名",""}, 'fNameKanji
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 80
        PersonInfoDGV.Item(2, 4) = dtxt
        dtxt.ReadOnly = False
        '{"","在住市町村番号(4桁)",""}, 'fCityCode
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 11
        PersonInfoDGV.Item(2, 5) = dtxt
        dtxt.ReadOnly = False
        '{"","選挙人属性",""}, 'fDaicho = string
        Dim attrCombo As New DataGridViewComboBoxCell
        attrCombo.DataSource = mVotorAttrMaster   '(DataTable)
        attrCombo.ValueMember = "Code"
        attrCombo.DisplayMember = "Text"
        PersonInfoDGV.Item(2, 6) = attrCombo
        attrCombo.ReadOnly = False

        '{"","住所",""}, 'fAddress
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 80
        PersonInfoDGV.Item(2, 7) = dtxt
        dtxt.ReadOnly = False

        '{"","郵便番号",""}, 'fPost
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 11
        PersonInfoDGV.Item(2, 8) = dtxt
        dtxt.ReadOnly = False

        '{"","選挙権",""}, 'fVoteMaster
        Dim nVote As New DataGridViewComboBoxCell
        nVote.DataSource = mVoteMaster   '(DataTable)
        nVote.ValueMember = "Code"
        nVote.DisplayMember = "Text"
        PersonInfoDGV.Item(2, 9) = nVote
        nVote.ReadOnly = False
        '{"","性別",""}, 'fSex
        Dim nSex As New DataGridViewComboBoxCell
        nSex.DataSource = mSexMaster    ' (DataTable)
        nSex.ValueMember = "Code"
        nSex.DisplayMember = "Text"
        PersonInfoDGV.Item(2, 10) = nSex
        nSex.ReadOnly = False

        ' 国名
        Dim nCountry As New DataGridViewComboBoxCell
        nCountry.DataSource = mCountryMaster    ' (DataTable)
        nCountry.ValueMember = "Code"
        nCountry.DisplayMember = "Text"
        PersonInfoDGV.Item(2, 11) = nCountry
        nCountry.ReadOnly = False

        '{"","生年月日",""}, 'dBirthday
        dtxt = New DataGridViewTextBoxCell
        ' The input length limits here are per row, for example 6 characters for row 12 and 5 each
        ' for rows 13 and 14.
        dtxt.MaxInputLength = 6
        PersonInfoDGV.Item(2, 12) = dtxt
        dtxt.ReadOnly = False
        '{"","郵便番号７桁",""}, 'fTubasaPost
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 5
        PersonInfoDGV.Item(2, 13) = dtxt
        dtxt.ReadOnly = False
        '{"","郵便番号その後",""}, 'fTubasaPost2
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 5
        PersonInfoDGV.Item(2, 14) = dtxt
        dtxt.ReadOnly = False
        '{"","通称地番",""}, 'fTubasaCode
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 18
        PersonInfoDGV.Item(2, 15) = dtxt
        dtxt.ReadOnly = False
        '{"","現住所",""}, 'fGenzyu
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 30
        PersonInfoDGV.Item(2, 16) = dtxt
        dtxt.ReadOnly = False
        '{"","住定届出日付",""}, 'dZyuteiDayNengo
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 7
        PersonInfoDGV.Item(2, 17) = dtxt
        dtxt.ReadOnly = False
        '{"","国名等",""}, 'fCountry
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 80
        PersonInfoDGV.Item(2, 18) = dtxt
        dtxt.ReadOnly = False
        '{"","国名等その後",""}, 'fCountry2
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 80
        PersonInfoDGV.Item(2, 19) = dtxt
        dtxt.ReadOnly = False
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 11
        PersonInfoDGV.Item(2, 20) = dtxt
        dtxt.ReadOnly = False
        '{"","世帯番号",""}, 'nSetaiNumber=long
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 11
        PersonInfoDGV.Item(2, 21) = dtxt
        dtxt.ReadOnly = False
        '{"","続柄（関係）コード",""}, 'fzokugaraCode
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 5
        PersonInfoDGV.Item(2, 22) = dtxt
        dtxt.ReadOnly = False
        '{"","続柄（関係）受理日付",""}, 'fzokugaraUkeDayNengo
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 7
        PersonInfoDGV.Item(2, 23) = dtxt
        dtxt.ReadOnly = False
        '{"","続柄（関係）その他表記",""}, 'fzokugaraOther
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 80
        PersonInfoDGV.Item(2, 24) = dtxt
        dtxt.ReadOnly = False
        '{"","続柄備考",""}, 'fzokugaraBIKOU
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 80
        PersonInfoDGV.Item(2, 25) = dtxt
        dtxt.ReadOnly = False

        '{"","旧在住市区町村名",""}, 'fOldCity
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 80
        PersonInfoDGV.Item(2, 26) = dtxt
        dtxt.ReadOnly = False

        '{"","旧住所",""}, 'fOldAddress
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 80
        PersonInfoDGV.Item(2, 27) = dtxt
        dtxt.ReadOnly = False
        '{"","旧通称地番",""}, 'fOldTubasaCode
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 11
        PersonInfoDGV.Item(2, 28) = dtxt
        dtxt.ReadOnly = False
        '{"","旧在住市区町村郵便番号",""}, 'fOldCityPost
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 80
        PersonInfoDGV.Item(2, 29) = dtxt
        dtxt.ReadOnly = False
        '{"","旧住所郵便番号",""}, 'fOldAddressPost
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 40
        PersonInfoDGV.Item(2, 30) = dtxt
        dtxt.ReadOnly = False
        '{"","処理内容等",""}, 'fOtherInfo = string
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 255
        PersonInfoDGV.Item(2, 31) = dtxt
        dtxt.ReadOnly = False
        '{"","免許証番号",""}, 'fMenkyoNo
        Dim nLicence As New DataGridViewComboBoxCell
        nLicence.DataSource = mQualificationMaster    ' (DataTable)
        nLicence.ValueMember = "Code"
        nLicence.DisplayMember = "Text"
        PersonInfoDGV.Item(2, 32) = nLicence
        nLicence.ReadOnly = False
        '{"","発生日",""}, 'nHassei=real
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 11
        PersonInfoDGV.Item(2, 33) = dtxt
        dtxt.ReadOnly = False
        '{"","異動事由コード",""}, 'nIdouEventcode
        Dim nEditReason As New DataGridViewComboBoxCell
        nEditReason.DataSource = mEditReasonMaster    ' (DataTable)
        nEditReason.ValueMember = "Code"
        nEditReason.DisplayMember = "Text"
        PersonInfoDGV.Item(2, 34) = nEditReason
        nEditReason.ReadOnly = False
        '{"Ｇコード","Gコード",""}
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 3
        PersonInfoDGV.Item(2, 35) = dtxt
        dtxt.ReadOnly = False
        '{"内容１","Y",""}, 'Y1
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 120
        PersonInfoDGV.Item(2, 36) = dtxt
        dtxt.ReadOnly = False
        '{"内容２","Y",""}, 'Y2
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 120
        PersonInfoDGV.Item(2, 37) = dtxt
        dtxt.ReadOnly = False
        '{"内容３","Y",""}, 'Y3
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 120
        PersonInfoDGV.Item(2, 38) = dtxt
        dtxt.ReadOnly = False
        '{"内容４","Y",""}, 'Y4
        dtxt = New DataGridViewTextBoxCell
        dtxt.MaxInputLength = 120
        PersonInfoDGV.Item(2, 39) = dtxt
        dtxt.ReadOnly = False


        'Gコード用の処理を行う
        '（Ｇコード分のセルをコントロールしているため）
        If mGYobiFlg = False Then

            Me.PersonInfoDGV.Rows(35).Visible = False       'Gコード
            Me.PersonInfoDGV.Rows(36).Visible = False
            Me.PersonInfoDGV.Rows(37).Visible = False
            Me.PersonInfoDGV.Rows(38).Visible = False
            Me.PersonInfoDGV.Rows(39).Visible = False

        End If


        'フォント設定
        Dim mPersonInfoFontFamily As FontFamily = Me.GetFontFamilyForPersonal()
        Dim mPersonInfoDefaultCellStyle As DataGridViewCellStyle = PersonInfoDGV.DefaultCellStyle

        For colIndex As Integer = 1 To 2
            Me.SetFontForPersonal(DirectCast(PersonInfoDGV.Item(colIndex, 4), DataGridViewTextBoxCell), mPersonInfoFontFamily, mPersonInfoDefaultCellStyle)
            Me.SetFontForPersonal(DirectCast(PersonInfoDGV.Item(colIndex, 18), DataGridViewTextBoxCell), mPersonInfoFontFamily, mPersonInfoDefaultCellStyle)
            Me.SetFontForPersonal(DirectCast(PersonInfoDGV.Item(colIndex, 19), DataGridViewTextBoxCell), mPersonInfoFontFamily, mPersonInfoDefaultCellStyle)
            Me.SetFontForPersonal(DirectCast(PersonInfoDGV.Item(colIndex, 24), DataGridViewTextBoxCell), mPersonInfoFontFamily, mPersonInfoDefaultCellStyle)
            Me.SetFontForPersonal(DirectCast(PersonInfoDGV.Item(colIndex, 25), DataGridViewTextBoxCell), mPersonInfoFontFamily, mPersonInfoDefaultCellStyle)
            Me.SetFontForPersonal(DirectCast(PersonInfoDGV.Item(colIndex, 27), DataGridViewTextBoxCell), mPersonInfoFontFamily, mPersonInfoDefaultCellStyle)
            Me.SetFontForPersonal(DirectCast(PersonInfoDGV.Item(colIndex, 29), DataGridViewTextBoxCell), mPersonInfoFontFamily, mPersonInfoDefaultCellStyle)
            Me.SetFontForPersonal(DirectCast(PersonInfoDGV.Item(colIndex, 7), DataGridViewTextBoxCell), mPersonInfoFontFamily, mPersonInfoDefaultCellStyle)
        Next

        ' Nothing in the method returns False; failures surface only as exceptions.
        Return True

    End Function


End Class
