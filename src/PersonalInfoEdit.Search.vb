' 個人情報修正の検索・更新・一覧の初期化と、入力欄・一覧のイベント。
Imports System.Data.Common
Imports Mirenia.Constants

Partial Public Class 情報修正_個人情報修正

    'イベントを有効にするフラグ／編集モードフラグ／データバインドの済フラグ
    Private mbEnableEvent, mbModified, mbDataLinked As Boolean
    '異動情報 更新前の最終更新日時
    Private mUpdateDateTime As Date
    '更新前の投票区コード・簿冊番号・頁番号・行番号・性別
    Private mVoteCode, mListBook, mListPage, mListLine, mSexCode As String
    '検索した個人の異動情報
    Private mDataTableIdoujouhou As DataTable
    ''' <summary>
    ''' Looks up exactly one voter from the search inputs, loads its extra-info and change-reason
    ''' rows, shows them in three grids for editing, and saves the edited cells in one transaction.
    ''' searchPerson builds or reuses a parameterized condition through getSearchCondition. It fills
    ''' PersonInfoDGV and ChangePersonDGV through setGridRow, then rebuilds ChangeInfoDGV and ticks
    ''' the reasons already stored. Cell events colour changed cells and set mbModified, and
    ''' UpdatePersoneChange turns the changes into column/value maps for writeRow before searching
    ''' again by the stored key. mbEnableEvent gates the handlers, and mbDataLinked is dropped once
    ''' a key input no longer matches the shown person.
    ''' </summary>
    Private mElection As ElectionData()
    '検索した個人の選挙人台帳・選挙人台帳付帯情報（列の型で値を変換します）
    Private mPersonTable, mExtraTable As DataTable
    '再検索の条件の値（mCurrentSearchCondSql の @p0 …）
    Private mCurrentSearchCondValues() As Object

#Region "検索"
    ''' <summary>
    ''' 選挙人を検索して一覧に表示する。wCondSql が Nothing なら、通常は入力された条件で、再検索は前回の条件で探します。
    ''' </summary>
    ''' <param name="searchType">検索の種類</param>
    ''' <param name="wCondSql">[選挙人台帳] の条件（値は @p0 …）。Nothing なら入力欄または前回の条件</param>
    ''' <param name="wCondValues">wCondSql の値</param>
    Private Sub searchPerson(ByVal searchType As SEARCH_TYPE, ByVal wCondSql As String, ByVal wCondValues() As Object)
        ' When the caller supplies a condition, as UpdatePersoneChange does after saving, the
        ' stored previous condition is neither read nor overwritten.
        If wCondSql Is Nothing Then
            If searchType = SEARCH_TYPE.SEARCH_AGAIN Then
                wCondSql = mCurrentSearchCondSql
                wCondValues = mCurrentSearchCondValues
            Else
                Dim values As New List(Of Object)
                ' getSearchCondition adds values in the same order as the @p numbers it writes, so
                ' values.ToArray lines up with @p0, @p1 and so on.
                wCondSql = getSearchCondition(values)
                ' Empty means no identifying input was typed; the 名簿区分 and 執行日 combos alone are
                ' not enough to search.
                If wCondSql = String.Empty Then
                    ShowInformationBox(Me, "検索条件を入力してください。")
                    Exit Sub
                End If
                wCondValues = values.ToArray
                ' The condition is stored only when it is non-empty, so SEARCH_AGAIN repeats the
                ' last typed search, even one that matched zero or several rows.
                mCurrentSearchCondSql = wCondSql
                mCurrentSearchCondValues = wCondValues
            End If
        End If

        Try
            ' Only the WHERE body is text from this class; every entered value is bound as a
            ' parameter.
            Dim person As DataTable = DB.GetDataTable("SELECT * FROM [選挙人台帳] WHERE " & wCondSql & " ORDER BY [個人番号],[名簿区分],[執行日];", wCondValues)
            ' Editing needs exactly one row; with zero or several rows the previously loaded
            ' person, grids and flags stay as they were.
            If person.Rows.Count = 0 Then
                ShowInformationBox(Me, "該当する選挙人が見つかりません。")
                Exit Sub
            ElseIf person.Rows.Count > 1 Then
                ShowInformationBox(Me, "該当する選挙人が複数います。条件を加えてください。")
                Exit Sub
            End If

            Dim row As DataRow = person.Rows(0)
            Me.mKeyPersonNo = CLng(row("個人番号"))
            Me.mKeyListDivide = CStr(row("名簿区分"))
            Me.mKeyExecuteDate = CDate(row("執行日"))
            ' These three columns form the key shared by the three tables, and the same array is
            ' bound to @p0 to @p2 in both queries below.
            Dim keys() As Object = {mKeyPersonNo, mKeyListDivide, mKeyExecuteDate}
            Me.mPersonTable = person
            Me.mExtraTable = DB.GetDataTable("SELECT * FROM [選挙人台帳付帯情報] WHERE [個人番号]=@p0 AND [名簿区分]=@p1 AND [執行日]=@p2;", keys)
            Me.mDataTableIdoujouhou = DB.GetDataTable("SELECT * FROM [選挙人異動情報] WHERE [個人番号]=@p0 AND [名簿区分]=@p1 AND [執行日]=@p2;", keys)
            ' The five code fields kept below are what SearchCondition_Changed compares with the
            ' search inputs to decide whether they still point at this person.
            Me.mUpdateDateTime = GetDate(row("UpdateTime"))
            Me.mVoteCode = GetString(row("投票区コード"))
            Me.mListBook = GetString(row("簿冊番号"))
            Me.mListPage = GetString(row("頁番号"))
            Me.mListLine = GetString(row("行番号"))
            Me.mSexCode = GetString(row("性別"))

            ' Each grid row's title in column 0 decides which table column it shows; see
            ' setGridRow.
            For i As Integer = 0 To PersonInfoDGV.RowCount - 1
                setGridRow(PersonInfoDGV, i, mPersonTable)
            Next
            For i As Integer = 0 To ChangePersonDGV.RowCount - 1
                setGridRow(ChangePersonDGV, i, mExtraTable)
            Next
            ' Rebuilt on every search because the reason master is filtered by the 名簿区分 just
            ' stored in mKeyListDivide.
            initChangeInfoDGV_Zyuk()
            For Each change As DataRow In mDataTableIdoujouhou.Rows
                For Each r As DataGridViewRow In ChangeInfoDGV.Rows
                    ' Columns 5 and 6 hold the reason kind and code written by
                    ' initChangeInfoDGV_Zyuk. A stored change with no matching master row is not
                    ' shown at all.
                    If Convert.ToString(r.Cells(5).Value) = Convert.ToString(change("異動事由種別")) AndAlso
                       Convert.ToString(r.Cells(6).Value) = Convert.ToString(change("異動事由コード")) Then
                        Dim processed As Date = GetDate(change("異動処理日"))
                        r.Cells(2).Value = True
                        r.Cells(3).Value = AppGlobal.Format.ToJP(change("異動届出日"))
                        r.Cells(4).Value = AppGlobal.Format.ToJP(change("異動日"))
                        ' When GetDate yields Date.MinValue, the processing time is shown blank.
                        r.Cells(8).Value = If(processed = Date.MinValue, "", processed.ToString("yyyy/MM/dd HH:mm:ss"))
                        ' The tags keep the loaded tick and dates; DGV_CellEndEdit compares later
                        ' edits with these, not with the previous edit.
                        For c As Integer = 2 To 4
                            r.Cells(c).Tag = r.Cells(c).Value
                        Next
                    End If
                Next
            Next

            '世帯主
            Me.mHouseHolderFlg_BK = (mHouseHolderCode <> String.Empty AndAlso GetString(row("続柄コード")) = mHouseHolderCode)
            ' mHouseHolderFlg_BK keeps the loaded state, so 続柄コード is written only when the check
            ' box differs from it. An empty mHouseHolderCode always gives False.
            Me.ChkHouseHolder.Checked = mHouseHolderFlg_BK
            ' The check box is editable only when it is shown.
            Me.ChkHouseHolder.Enabled = Me.ChkHouseHolder.Visible

            '検索条件を固定し、個人パネルの枠を太くする
            Me.mbDataLinked = True
            ' Fresh data has no edits yet, and the search panels are locked so the key inputs
            ' cannot drift from the loaded person.
            Me.mbModified = False
            Me.PersonInfoPanel.Enabled = True
            Me.PrimPanel.Enabled = False
            Me.NumberPanel.Enabled = False
            Me.NameKanaTextbox.Enabled = False
            Me.BirthdayTextBox.Enabled = False
            Me.CollationButton.Enabled = False
            Me.PersonPanel.BorderWidth = PERSONAL_BORDER_WIDTH_S
            Me.PersonPanel.Refresh()
            Me.UpdateView()
        Catch ex As MessageDialogErrorException
            ' Only MessageDialogErrorException is caught; any other exception reaches the caller.
            ShowErrorBox(User, "個人情報の検索中にエラーが発生しました。", ex)
        End Try
    End Sub

    ''' <summary>入力された検索条件を [選挙人台帳] の条件にします。名簿区分と執行日以外の条件がなければ空文字です。</summary>
    Private Function getSearchCondition(ByVal values As List(Of Object)) As String
        Dim conditions As New List(Of String)
        ' The closure numbers each placeholder by the size of values before adding, so the n-th
        ' condition gets @p(n-1). Example: 個人番号 and カナ氏名 typed give "[個人番号]=@p0 AND [カナ氏名] LIKE
        ' @p1" with two values.
        Dim add As Action(Of String, Object) = Sub(condition As String, value As Object)
                                                    conditions.Add(condition.Replace("@p", "@p" & values.Count))
                                                    values.Add(value)
                                                End Sub
        ' Numeric inputs are bound as Long or Integer; 投票区コード stays text.
        If PersonNoTextbox.Text <> "" Then add("[個人番号]=@p", CLng(PersonNoTextbox.Text))
        If TxtPollsCode.Text <> "" Then add("[投票区コード]=@p", TxtPollsCode.Text)
        If ListBookTextbox.Text <> "" Then add("[簿冊番号]=@p", CInt(ListBookTextbox.Text))
        If ListPageTextbox.Text <> "" Then add("[頁番号]=@p", CInt(ListPageTextbox.Text))
        If ListLineTextbox.Text <> "" Then add("[行番号]=@p", CInt(ListLineTextbox.Text))
        If SexCodeTextbox.Text <> "" Then add("[性別]=@p", CInt(SexCodeTextbox.Text))
        ' The ID is turned into a date by the subquery on [選挙情報]. A typed ID also suppresses the
        ' combo's 執行日 condition further down.
        If ExeDateIDTextbox.Text <> "" Then add("[執行日]=(SELECT [執行日] FROM [選挙情報] WHERE [ID]=@p)", CInt(ExeDateIDTextbox.Text))
        ' The trailing % makes a prefix match on the kana name.
        If NameKanaTextbox.Text <> "" Then add("[カナ氏名] LIKE @p", NameKanaTextbox.Text & "%")
        ' 生年月日 is held as a yyyyMMdd integer, so a typed 1980/04/01 is bound as 19800401.
        If BirthdayTextBox.Text <> "" Then add("[生年月日]=@p", CInt(AppGlobal.Format.ParseDate(BirthdayTextBox.Text).ToString("yyyyMMdd")))
        ' Tested before the combo conditions are added, which is why those alone never produce a
        ' search.
        If conditions.Count = 0 Then Return String.Empty

        If NameListDivideCombobox.SelectedItem IsNot Nothing Then add("[名簿区分]=@p", CType(NameListDivideCombobox.SelectedItem, CodeItemString).Code)
        ' The combo date applies only when no ID was typed, so at most one 執行日 condition is added.
        If ExeDateIDTextbox.Text = "" AndAlso ExecuteDayCombo.SelectedItem IsNot Nothing Then
            add("[執行日]=@p", AppGlobal.Format.ParseDate(CType(ExecuteDayCombo.SelectedItem, CodeItemString).Code))
        End If
        Return String.Join(" AND ", conditions)
    End Function

    ''' <summary>一覧の１行に、table の１行目から、項目名の列の値を「現在の設定値」と「更新後設定値」として表示する。</summary>
    Private Sub setGridRow(ByVal grid As DataGridView, ByVal i As Integer, ByVal table As DataTable)
        ' A title with no column, or an empty table, leaves the value as DBNull.
        Dim name As String = getColumnName(CStr(grid(0, i).Value))
        Dim value As Object = DBNull.Value
        If table.Rows.Count > 0 AndAlso table.Columns.Contains(name) Then value = table.Rows(0)(name)
        ' Date rows are rendered with ToJP, including the integer 生年月日.
        Dim text As String = If(isDateRow(grid, i), AppGlobal.Format.ToJP(value), GetString(value))

        If TypeOf grid(2, i) Is DataGridViewComboBoxCell Then
            'コンボは値にコード、現在の設定値に表示名
            Dim master As DataTable = CType(CType(grid(2, i), DataGridViewComboBoxCell).DataSource, DataTable)
            ' A combo cell can only hold a value from its list, so the code is matched against the
            ' master's Code text. An unmatched code leaves column 2 empty while column 1 shows the
            ' raw code.
            Dim hit As DataRow = master.Rows.Cast(Of DataRow).FirstOrDefault(Function(m) CStr(m("Code")) = text)
            grid(2, i).Value = If(hit Is Nothing, Nothing, text)
            If hit IsNot Nothing Then text = CStr(hit("Text"))
        Else
            grid(2, i).Value = text
        End If
        ' Column 1 holds the current value and column 2 the value to save; they start equal, which
        ' getEditedValues relies on to find changes. Resetting the colour clears marks left by a
        ' previous person.
        grid(1, i).Value = text
        grid(2, i).Style.BackColor = CELL_BACKCOLOR_NORMAL
    End Sub

    ''' <summary>項目名（mPersonInfoTitleTBL / mChangePersonTitleTBL）の列名。宛名番号は [個人番号]、括弧は外します（（現住所）住所１ → 現住所１）。</summary>
    Private Shared Function getColumnName(ByVal title As String) As String
        ' 宛名番号 is the only title whose column name differs entirely.
        If title = "宛名番号" Then Return "個人番号"
        ' Brackets are removed first; otherwise the two 住所 would not be adjacent and the doubled
        ' word would not collapse.
        Return title.Replace("（", "").Replace("）", "").Replace("住所住所", "住所")
    End Function

    ''' <summary>日付の行なら True（生年月日は yyyyMMdd の整数、ほかは日時の列）。</summary>
    Private Function isDateRow(ByVal grid As DataGridView, ByVal i As Integer) As Boolean
        ' Every grid other than PersonInfoDGV is checked against mExtraTable. Before a search both
        ' tables are Nothing, so only 生年月日 counts as a date.
        Dim table As DataTable = If(grid Is PersonInfoDGV, mPersonTable, mExtraTable)
        Dim name As String = getColumnName(CStr(grid(0, i).Value))
        ' 生年月日 is named explicitly because its column is an integer, which the Date type test
        ' would miss.
        Return name = "生年月日" OrElse (table IsNot Nothing AndAlso table.Columns.Contains(name) AndAlso table.Columns(name).DataType Is GetType(Date))
    End Function

    ''' <summary>数値の行なら True（数字だけ入力できます）。</summary>
    Private Function isNumberRow(ByVal grid As DataGridView, ByVal i As Integer) As Boolean
        ' Date rows are excluded first, so the integer 生年月日 still accepts slashes.
        If grid Is ChangeInfoDGV OrElse isDateRow(grid, i) Then Return False
        Dim table As DataTable = If(grid Is PersonInfoDGV, mPersonTable, mExtraTable)
        Dim name As String = getColumnName(CStr(grid(0, i).Value))
        ' Only integral and Decimal columns qualify, so a Decimal row also rejects the decimal
        ' point at key press.
        Return table IsNot Nothing AndAlso table.Columns.Contains(name) AndAlso
            {GetType(Short), GetType(Integer), GetType(Long), GetType(Decimal)}.Contains(table.Columns(name).DataType)
    End Function
#End Region

#Region "更新"
    ''' <summary>
    ''' 変更内容を確認して、選挙人台帳・選挙人台帳付帯情報・選挙人異動情報を１つのトランザクションで更新し、再検索する。
    ''' </summary>
    Private Sub UpdatePersoneChange()
        ' The details text doubles as the change test: empty means there is nothing to save.
        Dim details As String = Me.updateGetEditDetails()
        If details = String.Empty Then
            ShowInformationBox(Me, "変更された項目はありません。")
            Exit Sub
        End If
        ' Declining leaves the grids and colours as they are.
        If Not ShowQuestionBox(Me, details & vbNewLine & vbNewLine & "更新しますか？", True) Then Exit Sub

        '変更された異動（設定有無を外したものは削除 "3"、ほかは checkChangeInsOrUpd で 0/1/2 に分ける）
        Dim wChange As New DataTable
        ' The columns are untyped strings, so dates go in as yyyyMMdd text from toIntDate and come
        ' back as integers through toDbInteger.
        For Each column As String In {"追加・更新・削除設定", "異動修正区分", "異動事由種別", "異動事由コード", "異動届出日", "異動日"}
            wChange.Columns.Add(column)
        Next
        For Each r As DataGridViewRow In ChangeInfoDGV.Rows
            ' A row is taken only when its tick or a date carries the edited colour, so a row
            ' edited back to its loaded values is skipped.
            If {2, 3, 4}.Any(Function(c) r.Cells(c).Style.BackColor.Equals(CELL_BACKCOLOR_EDITED)) Then
                ' An unticked row is marked "3" for deletion whatever its dates; blank dates
                ' become "0" and later NULL.
                wChange.Rows.Add(If(CBool(r.Cells(2).Value), "", "3"), "", r.Cells(5).Value, r.Cells(6).Value, toIntDate(r.Cells(3).Value), toIntDate(r.Cells(4).Value))
            End If
        Next
        ' A False result stops the update before any connection is opened.
        If Not Me.checkChangeInsOrUpd(wChange, mKeyPersonNo, mKeyListDivide, mKeyExecuteDate) Then Exit Sub

        ' The key order is also the order of the values bound to @p0 to @p2 in the re-search and,
        ' with the two reason keys, to @p0 to @p4 in the DELETE.
        Dim keys As New Dictionary(Of String, Object) From {{"個人番号", mKeyPersonNo}, {"名簿区分", mKeyListDivide}, {"執行日", mKeyExecuteDate}}
        Dim odt() As DbTransaction = Nothing
        Dim odc() As DbCommand = Nothing
        Try
            ' Every statement below runs on odc(0) inside odt(0), so either all table changes
            ' commit or none do.
            DB.OpenConnection(False)
            odt = DB.GetDataTransaction(IsolationLevel.ReadCommitted)
            odc = DB.GetDataCommand()

            Dim values As Dictionary(Of String, Object) = getEditedValues(PersonInfoDGV, mPersonTable)
            ' Unticking writes NULL to 続柄コード; ticking writes mHouseHolderCode.
            If ChkHouseHolder.Visible AndAlso ChkHouseHolder.Checked <> mHouseHolderFlg_BK Then
                values("続柄コード") = If(ChkHouseHolder.Checked, CObj(mHouseHolderCode), DBNull.Value)
            End If
            ' An empty map skips the statement, so an unedited table gets no new UpdateTime.
            If values.Count > 0 Then writeRow(odc(0), "選挙人台帳", keys, values, False)

            values = getEditedValues(ChangePersonDGV, mExtraTable)
            ' The extra-info row is inserted when the search found none, otherwise updated.
            If values.Count > 0 Then writeRow(odc(0), "選挙人台帳付帯情報", keys, values, mExtraTable.Rows.Count = 0)

            For Each r As DataRow In wChange.Rows
                Dim reasonKeys As New Dictionary(Of String, Object)(keys)
                reasonKeys.Add("異動事由種別", CInt(r("異動事由種別")))
                reasonKeys.Add("異動事由コード", CInt(r("異動事由コード")))
                ' "1" inserts and "2" updates, both stamping 異動処理日 with server time; any other
                ' marker, such as "0", writes nothing.
                Select Case CStr(r("追加・更新・削除設定"))
                    Case "1", "2"
                        writeRow(odc(0), "選挙人異動情報", reasonKeys, New Dictionary(Of String, Object) From {
                                 {"異動届出日", toDbInteger(r("異動届出日"))}, {"異動日", toDbInteger(r("異動日"))},
                                 {"異動修正区分", toDbInteger(r("異動修正区分"))}}, CStr(r("追加・更新・削除設定")) = "1", "異動処理日")
                    Case "3"
                        DB.ExecuteCommandSql(odc(0), "DELETE FROM [選挙人異動情報] WHERE [個人番号]=@p0 AND [名簿区分]=@p1 AND [執行日]=@p2 AND [異動事由種別]=@p3 AND [異動事由コード]=@p4;",
                                             reasonKeys.Values.ToArray)
                End Select
            Next
            odt(0).Commit()
        Catch ex As Exception
            ' odt is still Nothing only when the failure came before the transaction existed.
            If odt IsNot Nothing Then odt(0).Rollback()
            ShowErrorBox(User, "個人情報・異動情報の更新中にエラーが発生しました。", ex, If(odc Is Nothing, Nothing, odc(0)))
            Exit Sub
        Finally
            ' Runs after both commit and rollback.
            DB.CloseConnection(False)
        End Try

        Me.mbModified = False
        ' Searching by the full key reloads the saved rows, tags and UpdateTime without replacing
        ' the stored typed condition.
        Me.searchPerson(SEARCH_TYPE.SEARCH_AGAIN, "[個人番号]=@p0 AND [名簿区分]=@p1 AND [執行日]=@p2", keys.Values.ToArray)
    End Sub

    ''' <summary>一覧の「現在の設定値」と「更新後設定値」が違う行の、列名と書き込む値。</summary>
    Private Function getEditedValues(ByVal grid As DataGridView, ByVal table As DataTable) As Dictionary(Of String, Object)
        Dim values As New Dictionary(Of String, Object)
        For i As Integer = 0 To grid.RowCount - 1
            ' Column 2's formatted value is the combo's display name, and column 1 also holds the
            ' name, so an unchanged combo is not reported.
            If Convert.ToString(grid(1, i).Value) <> Convert.ToString(grid(2, i).EditedFormattedValue) Then
                Dim name As String = getColumnName(CStr(grid(0, i).Value))
                ' The raw Value is written, which for a combo is its Code, not the name.
                Dim text As String = Convert.ToString(grid(2, i).Value)
                Dim value As Object = DBNull.Value
                ' Cleared text becomes NULL.
                If text = "" Then
                ElseIf isDateRow(grid, i) Then
                    Dim d As Date = AppGlobal.Format.ParseDate(text)
                    ' A Date column gets the Date and 生年月日 the yyyyMMdd integer, e.g. 2001/02/03
                    ' becomes 20010203; text that does not parse stays NULL.
                    If d <> Date.MinValue Then value = If(table.Columns(name).DataType Is GetType(Date), CObj(d), CInt(d.ToString("yyyyMMdd")))
                Else
                    ' Other text is converted to the column's type; a failure throws inside the
                    ' caller's Try and rolls the transaction back.
                    value = Convert.ChangeType(text, table.Columns(name).DataType)
                End If
                values.Add(name, value)
            End If
        Next
        Return values
    End Function

    ''' <summary>
    ''' １行を追加（isInsert）または更新する。keys は主キー、values は書き込む列。UpdateUser と、UpdateTime・nowColumns（サーバーの現在日時）も書きます。
    ''' </summary>
    Private Sub writeRow(ByVal command As DbCommand, ByVal tableName As String, ByVal keys As Dictionary(Of String, Object),
                         ByVal values As Dictionary(Of String, Object), ByVal isInsert As Boolean, ByVal ParamArray nowColumns() As String)
        Dim params As New List(Of Object)
        Dim names As New List(Of String), holders As New List(Of String), keyNames As New List(Of String), keyHolders As New List(Of String)
        ' UpdateUser is always appended as a bound value after the edited columns.
        For Each pair In values.Concat({New KeyValuePair(Of String, Object)("UpdateUser", User.UserID)})
            names.Add("[" & pair.Key & "]")
            holders.Add("@p" & params.Count)
            params.Add(pair.Value)
        Next
        ' Server-time columns get the SQL expression inline, so params gets no entry and the
        ' placeholder numbers stay continuous.
        For Each column As String In nowColumns.Concat({"UpdateTime"})
            names.Add("[" & column & "]")
            holders.Add(DB.GetServerNowSql())
        Next
        ' Keys are numbered after every set value. Example: two edited columns give @p0 and @p1,
        ' UpdateUser @p2, and three keys @p3 to @p5.
        For Each pair In keys
            keyNames.Add("[" & pair.Key & "]")
            keyHolders.Add("@p" & params.Count)
            params.Add(pair.Value)
        Next
        Dim sql As String
        If isInsert Then
            ' INSERT lists keys first and then the written columns, in the same order in VALUES.
            sql = "INSERT INTO [" & tableName & "] (" & String.Join(",", keyNames.Concat(names)) & ") VALUES (" & String.Join(",", keyHolders.Concat(holders)) & ");"
        Else
            ' UPDATE pairs each name with its placeholder by index and never sets the key columns.
            sql = "UPDATE [" & tableName & "] SET " & String.Join(",", names.Select(Function(n, k) n & "=" & holders(k))) &
                  " WHERE " & String.Join(" AND ", keyNames.Select(Function(n, k) n & "=" & keyHolders(k))) & ";"
        End If
        DB.ExecuteCommandSql(command, sql, params.ToArray)
    End Sub

    ''' <summary>一覧の日付（yyyy/MM/dd）を yyyyMMdd の数字の文字列にする。空や日付でなければ "0"。</summary>
    Private Shared Function toIntDate(ByVal value As Object) As String
        Dim d As Date = AppGlobal.Format.ParseDate(Convert.ToString(value))
        ' "0" and empty both end up NULL through toDbInteger.
        Return If(d = Date.MinValue, "0", d.ToString("yyyyMMdd"))
    End Function

    ''' <summary>数字の文字列を整数にする。空と "0" は NULL。</summary>
    Private Shared Function toDbInteger(ByVal value As Object) As Object
        Dim text As String = Convert.ToString(value)
        If text = "" OrElse text = "0" Then Return DBNull.Value
        Return CInt(text)
    End Function
#End Region

#Region "一覧・マスタの初期化"
    ''' <summary>表示用名称マスタ（Code / Text の列）、名簿区分と執行日の選択肢、性別を読む。</summary>
    Private Sub stockMasterTable()
        Try
            ' Every master is reshaped into Code/Text strings so combo cells and the lookups in
            ' setGridRow and the formatting handler can match codes as text.
            Me.mNameListMaster = getCodeTable("SELECT [c_key],[c_data] FROM [名簿区分マスタ] ORDER BY [c_key];")
            Me.mSexMaster = getCodeTable("SELECT [c_key],[c_data] FROM [性別マスタ] ORDER BY [c_key];")
            Me.mVoteMaster = getCodeTable("SELECT [投票区コード],[投票区名] FROM [投票区情報] ORDER BY [投票区コード];")
            Me.mCountryMaster = getCodeTable("SELECT [c_key],[c_data] FROM [国籍マスタ] ORDER BY [c_key];")
            Me.mVotorAttrMaster = getCodeTable("SELECT [c_key],[c_data] FROM [選挙人属性マスタ] ORDER BY [c_key];")
            Me.mQualificationMaster = getCodeTable("SELECT [c_key],[c_data] FROM [資格区分マスタ] ORDER BY [c_key];")
            Me.mEditReasonMaster = getCodeTable("SELECT [c_key],[c_data] FROM [修正理由マスタ] ORDER BY [c_key];")
            Me.Mst性別 = GetMst性別()

            Me.NameListDivideCombobox.Items.Clear()
            For Each r As DataRow In mNameListMaster.Rows
                Me.NameListDivideCombobox.Items.Add(New CodeItemString(CStr(r("Text")), CStr(r("Code"))))
            Next
            ' Nothing lists the elections of every 名簿区分.
            Me.fillExecuteDayCombo(Nothing)
        Catch ex As MessageDialogErrorException
            ShowErrorBox(User, "マスターデータの取得中にエラーが発生しました。", ex)
        End Try
    End Sub

    ''' <summary>SELECT の１列目を Code、２列目を Text（どちらも文字列）にした表。</summary>
    Private Function getCodeTable(ByVal sql As String) As DataTable
        Dim table As New DataTable
        table.Columns.Add("Code")
        table.Columns.Add("Text")
        For Each r As DataRow In DB.GetDataTable(sql).Rows
            ' Convert.ToString turns DBNull into an empty string.
            table.Rows.Add(Convert.ToString(r(0)), Convert.ToString(r(1)))
        Next
        Return table
    End Function

    ''' <summary>執行日の選択肢を名簿区分 listCode（Nothing ならすべて）の選挙にし、最新の執行日を選ぶ。</summary>
    Private Sub fillExecuteDayCombo(ByVal listCode As String)
        Me.ExecuteDayCombo.Items.Clear()
        For Each election As ElectionData In mElection
            ' election.ListCode passes through CInt, so leading zeros on that side are dropped:
            ' "01" matches "1".
            If listCode Is Nothing OrElse CInt(election.ListCode).ToString = listCode Then
                Dim day As String = AppGlobal.Format.ToJP(election.ExecuteDay)
                ' The item code holds only the formatted date, which getSearchCondition parses
                ' back with ParseDate.
                Me.ExecuteDayCombo.Items.Add(New CodeItemString(day & " " & election.Name, day))
            End If
        Next
        ' With no matching election the index is -1, which clears the selection.
        Me.ExecuteDayCombo.SelectedIndex = Me.ExecuteDayCombo.Items.Count - 1
    End Sub

    ''' <summary>バーコードの設定のマスタは読まず、常に True を返します。</summary>
    Private Function GetMasterDataBarcode() As Boolean
        Return True
    End Function

    ''' <summary>異動情報（転出先など）の一覧を、項目名だけの行で作る。</summary>
    Private Function initChangePerInfoDGV() As Boolean
        ' Setting RowCount to 0 first drops every old row and its values before the new rows are
        ' made.
        Me.ChangePersonDGV.RowCount = 0
        Me.ChangePersonDGV.RowCount = mChangePersonTitleTBL.Length
        For iRow As Integer = 0 To mChangePersonTitleTBL.Length - 1
            Me.ChangePersonDGV.Rows(iRow).HeaderCell.Value = CStr(iRow + 1)
            Me.ChangePersonDGV(0, iRow).Value = mChangePersonTitleTBL(iRow)
        Next
        Return True
    End Function

    ''' <summary>異動事由の一覧を、[異動事由コードマスタ] の事由ごとに１行（設定なし）で作る。</summary>
    Private Function initChangeInfoDGV_Zyuk() As Boolean
        Me.ChangeInfoDGV.Rows.Clear()
        ' Before any person is loaded, the system 名簿区分 is used.
        Dim listCode As String = If(mKeyListDivide <> String.Empty, mKeyListDivide, CInt(AppGlobal.System.SystemData).ToString)
        Try
            For Each r As DataRow In DB.GetDataTable("SELECT [異動事由種別],[異動事由コード],[名称],[優先順位] FROM [異動事由コードマスタ] WHERE [名簿区分]=@p0 ORDER BY [優先順位];", listCode).Rows
                ' Columns: 0 kind, 1 name, 2 tick, 3 notification date, 4 change date, 5 and 6
                ' kind and code for matching, 7 priority, 8 processing time.
                Dim i As Integer = Me.ChangeInfoDGV.Rows.Add(r("異動事由種別"), r("名称"), False, "", "", r("異動事由種別"), r("異動事由コード"), r("優先順位"), "")
                Me.ChangeInfoDGV.Rows(i).HeaderCell.Value = (i + 1).ToString
                For c As Integer = 2 To 4
                    ' Tags start as unticked with blank dates, so a reason ticked by hand counts
                    ' as edited.
                    Me.ChangeInfoDGV(c, i).Tag = Me.ChangeInfoDGV(c, i).Value
                Next
            Next
        Catch ex As MessageDialogErrorException
            ShowErrorBox(User, "異動事由の取得中にエラーが発生しました。", ex)
            Return False
        End Try
        Return True
    End Function
#End Region

#Region "入力欄・一覧のイベント"
    ''' <summary>
    ''' 検索条件に、表示中の個人の検索条件キー（宛名番号・投票区・簿冊・頁・行・性別）と違う値が入ったら、その個人とは結び付かないので更新できなくする。
    ''' </summary>
    Private Sub SearchCondition_Changed(ByVal sender As Object, ByVal e As EventArgs) _
        Handles PersonNoTextbox.TextChanged, PersonNoTextbox.LostFocus, TxtPollsCode.TextChanged, TxtPollsCode.KeyDown,
                ListBookTextbox.TextChanged, ListPageTextbox.TextChanged, ListLineTextbox.TextChanged, SexCodeTextbox.TextChanged,
                ExeDateIDTextbox.TextChanged, NameKanaTextbox.TextChanged, BirthdayTextBox.TextChanged
        ' Nothing to unlink while events are paused or no person is linked.
        If Not mbEnableEvent OrElse Not mbDataLinked Then Exit Sub
        Dim conditions()() As String = {New String() {PersonNoTextbox.Text, CStr(mKeyPersonNo)}, New String() {TxtPollsCode.Text, mVoteCode},
            New String() {ListBookTextbox.Text, mListBook}, New String() {ListPageTextbox.Text, mListPage},
            New String() {ListLineTextbox.Text, mListLine}, New String() {SexCodeTextbox.Text, mSexCode}}
        ' Blank inputs are ignored; only a non-empty value differing as text unlinks. Example:
        ' loaded 簿冊番号 "12", typing "13" unlinks, clearing it does not. Kana, birthday and 執行日 ID
        ' are not compared.
        If conditions.Any(Function(c) c(0) <> "" AndAlso c(0) <> c(1)) Then
            mbDataLinked = False
            UpdateView()
        End If
    End Sub

    ''' <summary>名簿区分を選んだら、執行日の選択肢をその名簿区分の選挙にする。</summary>
    Private Sub NameListDivideCombobox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NameListDivideCombobox.SelectedIndexChanged
        If Not mbEnableEvent Then Exit Sub
        Dim item As CodeItemString = CType(NameListDivideCombobox.SelectedItem, CodeItemString)
        ' A cleared selection lists every election.
        fillExecuteDayCombo(If(item Is Nothing, Nothing, item.Code))
    End Sub

    ''' <summary>選んだ執行日を（非表示の）執行日欄に写す。</summary>
    Private Sub ExecuteDayCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExecuteDayCombo.SelectedIndexChanged
        If Not mbEnableEvent Then Exit Sub
        Dim item As CodeItemString = CType(ExecuteDayCombo.SelectedItem, CodeItemString)
        ExecuteDateTextbox.Text = If(item Is Nothing, "", item.Code)
    End Sub

    ''' <summary>タブを切り替えたら、編集中のセルを確定する（変更したセルに色が付きます）。</summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If Not mbEnableEvent Then Exit Sub
        ' EndEdit raises CellEndEdit, which colours any pending change.
        PersonInfoDGV.EndEdit()
        ChangePersonDGV.EndEdit()
        ChangeInfoDGV.EndEdit()
    End Sub

    ''' <summary>
    ''' 編集を終えたセルを、元の値（現在の設定値、異動は検索時の値）と比べて、違えば変更色にし、編集モードにする。日付は yyyy/MM/dd に揃えます。
    ''' </summary>
    Private Sub DGV_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
        Handles PersonInfoDGV.CellEndEdit, ChangePersonDGV.CellEndEdit, ChangeInfoDGV.CellEndEdit
        If Not mbEnableEvent Then Exit Sub
        Dim grid As DataGridView = CType(sender, DataGridView)
        Dim cell As DataGridViewCell = grid(e.ColumnIndex, e.RowIndex)
        ' The change grid compares with the Tag set at load; the other grids compare with column
        ' 1.
        Dim before As Object = If(grid Is ChangeInfoDGV, cell.Tag, grid(1, e.RowIndex).Value)
        Dim isDate As Boolean = If(grid Is ChangeInfoDGV, e.ColumnIndex = 3 OrElse e.ColumnIndex = 4, isDateRow(grid, e.RowIndex))
        ' Non-empty date text is normalized first, so another way of typing the same date does not
        ' count as a change.
        If isDate AndAlso Convert.ToString(cell.Value) <> "" Then cell.Value = AppGlobal.Format.ActionDateControlLostFocus(CStr(cell.Value))

        ' Returning a cell to its original value clears the colour but leaves mbModified True.
        If Convert.ToString(cell.EditedFormattedValue) <> Convert.ToString(before) Then
            cell.Style.BackColor = CELL_BACKCOLOR_EDITED
            mbModified = True
        Else
            cell.Style.BackColor = CELL_BACKCOLOR_NORMAL
        End If
    End Sub

    ''' <summary>編集用のコントロールにも、数値の行は数字だけにする入力制御を付ける。</summary>
    Private Sub DGV_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) _
        Handles PersonInfoDGV.EditingControlShowing, ChangePersonDGV.EditingControlShowing, ChangeInfoDGV.EditingControlShowing
        If Not mbEnableEvent Then Exit Sub
        ' Removing first keeps the handler from being attached twice when the grid reuses the same
        ' editing control.
        RemoveHandler e.Control.KeyPress, AddressOf DGV_KeyPress
        AddHandler e.Control.KeyPress, AddressOf DGV_KeyPress
    End Sub

    ''' <summary>数値の行では、数字と BackSpace 以外の入力を捨てる（一覧と編集用のコントロール）。</summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) _
        Handles PersonInfoDGV.KeyPress, ChangePersonDGV.KeyPress, ChangeInfoDGV.KeyPress
        If Not mbEnableEvent Then Exit Sub
        ' sender is either the grid or its editing control.
        Dim grid As DataGridView = If(TypeOf sender Is DataGridView, CType(sender, DataGridView), CType(sender, IDataGridViewEditingControl).EditingControlDataGridView)
        If grid.CurrentCell Is Nothing OrElse Not isNumberRow(grid, grid.CurrentCell.RowIndex) Then Exit Sub
        ' Every other character is dropped, including minus signs and decimal points.
        If ((e.KeyChar < "0"c) Or (e.KeyChar > "9"c)) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' コンボのセルはコードでなく名称を表示する（Mono の DataGridViewComboBoxCell はコードのまま書式化するため。
    ''' updateGetEditDetails は名称どうしを比べます）。
    ''' </summary>
    Private Sub PersonInfoDGV_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles PersonInfoDGV.CellFormatting
        ' Header cells and non-text values keep the default formatting.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse Not TypeOf e.Value Is String Then Exit Sub
        Dim combo As DataGridViewComboBoxCell = TryCast(PersonInfoDGV(e.ColumnIndex, e.RowIndex), DataGridViewComboBoxCell)
        If combo Is Nothing OrElse combo.DataSource Is Nothing Then Exit Sub
        Dim hit As DataRow = CType(combo.DataSource, DataTable).Rows.Cast(Of DataRow).FirstOrDefault(Function(m) CStr(m("Code")) = CStr(e.Value))
        If hit IsNot Nothing Then
            ' Codes with no master row are shown as they are.
            e.Value = hit("Text")
            e.FormattingApplied = True
        End If
    End Sub

    ''' <summary>ダブルクリックした行の入力できるセル（異動一覧はそのセル）を編集する。</summary>
    Private Sub DGV_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
        Handles PersonInfoDGV.CellDoubleClick, ChangePersonDGV.CellDoubleClick, ChangeInfoDGV.CellDoubleClick
        If Not mbEnableEvent OrElse e.RowIndex < 0 Then Exit Sub
        Dim grid As DataGridView = CType(sender, DataGridView)
        ' Outside the change grid the edit goes to column 2 whichever column was clicked; a
        ' row-header double-click in the change grid gives -1 and is ignored.
        Dim column As Integer = If(grid Is ChangeInfoDGV, e.ColumnIndex, 2)
        If column < 0 OrElse grid(column, e.RowIndex).ReadOnly Then Exit Sub
        grid.CurrentCell = grid(column, e.RowIndex)
        grid.BeginEdit(True)
    End Sub
#End Region

End Class
